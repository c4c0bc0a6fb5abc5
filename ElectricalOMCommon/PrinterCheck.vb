Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

''' <summary>
''' Diagnoses printing environment problems that make printing fail with
''' opaque error messages.
''' </summary>
Public Module PrinterCheck

    <DllImport("kernel32.dll")>
    Private Function GlobalFree(ByVal hMem As IntPtr) As IntPtr
    End Function

    ''' <summary>
    ''' Returns Nothing when Windows can print on the default printer, otherwise a
    ''' human-readable explanation suitable for a MessageBox.
    ''' </summary>
    Public Function DefaultPrinterProblem() As String
        ' A new PrinterSettings starts on the default printer, so its name and IsValid describe
        ' the default printer.
        Dim defaultSettings As New PrinterSettings()
        Dim targetName As String = Nothing
        Try
            ' Any exception while listing printers leaves targetName Nothing, which is then
            ' reported as no printer installed.
            If PrinterSettings.InstalledPrinters.Count > 0 Then targetName = defaultSettings.PrinterName
        Catch ex As Exception
        End Try

        If String.IsNullOrEmpty(targetName) Then
            Return "No printer is installed." & vbCrLf & vbCrLf &
                "Add a printer in Windows Settings > Bluetooth & devices > Printers & scanners, then print again."
        End If

        Try
            ' GetHdevmode makes the driver read its settings. If IsValid is False or the read
            ' throws, control falls through to the message below.
            If defaultSettings.IsValid Then
                GlobalFree(defaultSettings.GetHdevmode()) ' release what GetHdevmode allocates
                Return Nothing ' Windows can print: any remaining error is elsewhere
            End If
        Catch ex As Exception
            ' the driver of the read printer rejects — reported below
        End Try

        Return "Windows can't read the settings of the default printer """ & targetName &
            """. The printer may be offline or out of reach, or its driver may be damaged." & vbCrLf & vbCrLf &
            "Set another printer as the default in Windows Settings > Bluetooth & devices > Printers & scanners, or reinstall this printer's driver, then print again."
    End Function

    ''' <summary>
    ''' True when the exception chain contains a Win32Exception or an
    ''' InvalidPrinterException raised from PrinterSettings.GetHdevmodeInternal.
    ''' Identified by code source, not message text, so it is locale-independent.
    ''' </summary>
    Public Function IsPrinterSettingsError(ex As Exception) As Boolean
        ' Walks the whole InnerException chain, so a printer error wrapped by other exceptions is
        ' still found.
        Dim current As Exception = ex
        Do While current IsNot Nothing
            If TypeOf current Is Win32Exception OrElse TypeOf current Is InvalidPrinterException Then
                ' TargetSite ties the exception to the settings read. A Win32Exception raised
                ' anywhere else returns False, and a Nothing TargetSite is skipped.
                If current.TargetSite IsNot Nothing AndAlso current.TargetSite.Name = "GetHdevmodeInternal" AndAlso
                        current.TargetSite.DeclaringType Is GetType(PrinterSettings) Then
                    Return True
                End If
            End If
            current = current.InnerException
        Loop
        Return False
    End Function

    ''' <summary>
    ''' Explanation for when the operator chose the printer: the chosen one when
    ''' named, otherwise the printer chosen for printing.
    ''' </summary>
    Public Function PrinterSettingsErrorMessage(printerName As String) As String
        ' A Nothing or empty name falls back to a generic phrase rather than empty quotes.
        Dim printerPhrase As String = If(String.IsNullOrEmpty(printerName),
            "the printer chosen for printing",
            "the printer """ & printerName & """")
        Return "Windows can't read the settings of " & printerPhrase & ". The printer may be offline or out of reach, or its driver may be damaged." & vbCrLf & vbCrLf &
            "Print again and choose another printer, or reinstall this printer's driver."
    End Function

End Module
