Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Printers

Public Class clsPrinters
    ''' <summary>
    ''' Provides the registry read and write helpers used below.
    ''' </summary>
    Dim oUI As clsMarsUI = New clsMarsUI

    ''' <summary>
    ''' Finds the printer by name through WMI and writes "name,driver,port" into the current user's
    ''' Windows\Device value, which Windows reads as the default printer. Backslashes and single
    ''' quotes are escaped for the WQL string literal; for example, \\srv\P1 becomes \\\\srv\\P1. If
    ''' no printer matches, nothing is written but the delay still runs.
    ''' </summary>
    Public Sub SetDefaultPrinter(ByVal sPrinterName As String)
        Dim query As New ManagementObjectSearcher("Select * from Win32_Printer " _
            & "WHERE Name = '" & Replace(Replace(sPrinterName, "\", "\\"), "'", "\'") & "'")
        Dim queryCollection As ManagementObjectCollection = query.Get()
        Dim mo As ManagementObject
        Dim sValue As String
        Dim sPrinter As String
        Dim sDriver As String
        Dim sPort As String

        For Each mo In queryCollection
            sPrinter = mo("Name")
            sDriver = mo("DriverName")
            sPort = mo("PortName")

            sValue = sPrinter & "," & sDriver & "," & sPort

            oUI._SaveRegistry(Registry.CurrentUser, _
            "Software\Microsoft\Windows NT\CurrentVersion\Windows", _
            "Device", sValue)
        Next

        queryCollection.Dispose()
        query.Dispose()

        _Delay(5)
    End Sub

    Public Function GetDefaultPrinter() As String
        ' Returns the raw "name,driver,port" string, or the empty default when the value is
        ' absent.
        Return oUI._ReadRegistry(Registry.CurrentUser, _
        "Software\Microsoft\Windows NT\CurrentVersion\Windows", _
        "Device", "")
    End Function
End Class
