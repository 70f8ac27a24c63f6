' Stand-in for the printers (a device) and for the one WMI query the program makes about them
' (System.Management's ManagementObjectSearcher over Win32_Printer, which Mono does not implement).
' A printer here is a spool folder, <temp>/mars-printers/<printer name>/: a printer is installed
' when its folder exists or the machine lists it (PrinterSettings.InstalledPrinters, CUPS's queues
' under Mono; its folder is made on first use), and each job printed on it is written there as one
' text file. A printer driver that makes files (the TIFF printer) takes the printer's jobs while it
' is tuned. The shell's "Print" verb prints a file's text on the default printer.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace Printers

    Public Module Spooler
        ''' <summary>The folder that holds one folder per installed printer.</summary>
        Public ReadOnly Property Folder As String = Path.Combine(Path.GetTempPath(), "mars-printers")

        ''' <summary>Drivers that take the jobs of a printer instead of its spool folder, by printer name.</summary>
        Public ReadOnly Property Drivers As New Dictionary(Of String, Action(Of String, String))(StringComparer.OrdinalIgnoreCase)

        ''' <summary>The spool folder of an installed printer (names compare without regard to case), or Nothing.</summary>
        Public Function PrinterFolder(printerName As String) As String
            Dim sName = SafeName(printerName)
            If Directory.Exists(Folder) Then
                Dim sFound = Directory.GetDirectories(Folder).FirstOrDefault(Function(d) String.Equals(Path.GetFileName(d), sName, StringComparison.OrdinalIgnoreCase))
                If sFound IsNot Nothing Then Return sFound
            End If
            For Each sListed As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                If String.Equals(sListed, printerName, StringComparison.OrdinalIgnoreCase) Then Return Directory.CreateDirectory(Path.Combine(Folder, SafeName(sListed))).FullName
            Next
            Return Nothing
        End Function

        ''' <summary>The default printer: the name before the first comma of HKCU\...\Windows\Device, as Windows keeps it.</summary>
        Public Function DefaultPrinter() As String
            Using k = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows NT\CurrentVersion\Windows")
                Return If(If(k?.GetValue("Device"), "").ToString().Split(","c)(0).Trim(), "")
            End Using
        End Function

        ''' <summary>Prints a document (its text) on the printer: one new file in its spool folder, or into the driver that holds it.</summary>
        Public Sub Print(printerName As String, documentName As String, text As String)
            If printerName = "" Then Throw New InvalidOperationException("There is no default printer.")
            Dim driver As Action(Of String, String) = Nothing
            If Drivers.TryGetValue(printerName, driver) Then
                driver(documentName, text)
                Return
            End If
            Dim sFolder = PrinterFolder(printerName)
            If sFolder Is Nothing Then Throw New InvalidOperationException("The printer '" & printerName & "' is not installed.")
            Dim n = 1
            While Directory.GetFiles(sFolder, "Job " & n & " - *").Length > 0
                n += 1
            End While
            File.WriteAllText(Path.Combine(sFolder, "Job " & n & " - " & SafeName(documentName) & ".txt"), text)
        End Sub

        ''' <summary>The shell's "Print" verb on a file: its text becomes one job on the default printer.</summary>
        Public Sub PrintFile(fileName As String)
            Print(DefaultPrinter(), Path.GetFileName(fileName), File.ReadAllText(fileName))
        End Sub

        Private Function SafeName(name As String) As String
            For Each c In Path.GetInvalidFileNameChars().Concat({"\"c, "/"c, ":"c, "*"c, "?"c})
                name = name.Replace(c, "_"c)
            Next
            Return name
        End Function
    End Module

    ''' <summary>
    ''' The query "Select * from Win32_Printer WHERE Name = '...'" (WQL string escapes \\ and \')
    ''' over the installed printers.
    ''' </summary>
    Public Class ManagementObjectSearcher
        Private ReadOnly _query As String

        Public Sub New(queryString As String)
            _query = queryString
        End Sub

        Public Function [Get]() As ManagementObjectCollection
            Dim m = Regex.Match(_query, "^\s*Select\s+\*\s+from\s+Win32_Printer\s+WHERE\s+Name\s*=\s*'((?:\\.|[^'\\])*)'\s*$", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New ArgumentException("Invalid query: " & _query)
            Dim sFolder = Spooler.PrinterFolder(Regex.Replace(m.Groups(1).Value, "\\(.)", "$1"))
            Dim found As New ManagementObjectCollection
            If sFolder IsNot Nothing Then
                found.Items.Add(New ManagementObject(New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase) From {
                    {"Name", Path.GetFileName(sFolder)}, {"DriverName", "Spool folder"}, {"PortName", sFolder}}))
            End If
            Return found
        End Function

        ''' <summary>The query holds nothing open.</summary>
        Public Sub Dispose()
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Friend ReadOnly Items As New List(Of ManagementObject)

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.GetEnumerator()
        End Function

        Public Sub Dispose()
            Items.Clear()
        End Sub
    End Class

    Public Class ManagementObject
        Private ReadOnly _properties As Dictionary(Of String, Object)

        Friend Sub New(properties As Dictionary(Of String, Object))
            _properties = properties
        End Sub

        Default Public ReadOnly Property Item(propertyName As String) As Object
            Get
                Return _properties(propertyName)
            End Get
        End Property
    End Class

End Namespace
