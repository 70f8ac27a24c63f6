' Stand-in for regsvr32, the COM server registration tool (a host program; there is no COM here).
' regsvr32 [/u] [/s] file: it registers nothing, and reports as regsvr32 does, in a message box unless
' /s is given, that registering succeeded when the file is there, or that the module failed to load.
Imports System.IO
Imports System.Windows.Forms

Namespace RegSvr32

    Module Program
        Function Main(args As String()) As Integer
            ' Switches are /u, /s (or -u, -s); an absolute path here also starts with "/".
            Dim sFile = args.FirstOrDefault(Function(a) a.Length > 2 OrElse Not (a.StartsWith("/") OrElse a.StartsWith("-")))
            Dim bSilent = args.Any(Function(a) a.ToLower() = "/s" OrElse a.ToLower() = "-s")
            Dim sCall = If(args.Any(Function(a) a.ToLower() = "/u" OrElse a.ToLower() = "-u"), "DllUnregisterServer", "DllRegisterServer")
            Dim sMsg As String
            Dim nExit As Integer

            If sFile Is Nothing Then
                sMsg = "To register a module, you must provide a binary name." : nExit = 1
            ElseIf File.Exists(sFile) Then
                sMsg = sCall & " in " & sFile & " succeeded." : nExit = 0
            Else
                sMsg = "The module """ & sFile & """ failed to load." & vbCrLf & vbCrLf &
                       "Make sure the binary is stored at the specified path or debug it to check for problems with the binary or dependent .DLL files." & vbCrLf & vbCrLf &
                       "The specified module could not be found." : nExit = 3
            End If

            If Not bSilent Then MessageBox.Show(sMsg, "RegSvr32", MessageBoxButtons.OK, If(nExit = 0, MessageBoxIcon.Information, MessageBoxIcon.Error))
            Return nExit
        End Function
    End Module

End Namespace
