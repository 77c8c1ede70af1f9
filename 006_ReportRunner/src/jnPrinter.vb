' Reads the system's default printer name and fills a caller-supplied list with the installed
' printer names, optionally tagging the default printer with a suffix.
Imports System
Imports System.Collections.Generic
Imports Microsoft.VisualBasic
Imports Microsoft.Win32

Module jnPrinter
    ''' <summary>
    ''' Returns an empty string if reading the printer settings throws, so callers never see the
    ''' exception.
    ''' </summary>
    Public Function jnGetDefaultPrinter() As String
        Dim strPrinterToDoJob As String = ""
        Try
            ' Take note that getting the list of printers installed takes several seconds.
            strPrinterToDoJob = New Drawing.Printing.PrinterSettings().PrinterName
        Catch ex As Exception
        End Try
        Return strPrinterToDoJob
    End Function
    Public Function jnLoadPrintersToArrayList(ByRef pArrayList As ArrayList, ByVal bWithDefaultPrinterIndicated As Boolean, _
        Optional ByVal strDefaultWord As String = "(default)") As Boolean
        Dim bReturn As Boolean = False
        Dim strDefaultPrinterName As String = jnGetDefaultPrinter()
        Try
            ' Entries are added to the list without clearing it first, and any added before a
            ' failure stay in it.
            For Each objEachPrinter In Drawing.Printing.PrinterSettings.InstalledPrinters
                If Trim(CStr(objEachPrinter)) = Trim(strDefaultPrinterName) And bWithDefaultPrinterIndicated = True Then
                    ' The suffix is appended with no separator, so "Printer1" with the default
                    ' word becomes "Printer1(default)".
                    pArrayList.Add(CStr(objEachPrinter) & "" & strDefaultWord)
                Else
                    pArrayList.Add(CStr(objEachPrinter))
                End If
            Next
            Return True
        Catch ex As Exception
            ' Nothing converts to False in a Boolean function, so a failure reports False.
            Return Nothing
        End Try
    End Function
End Module
