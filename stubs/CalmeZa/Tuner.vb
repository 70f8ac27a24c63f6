' Stand-in for the CalmeZa TIFF printer component (ProgId CalmeZa.Tuner): implements the interop
' interface CalmeZa.Tuner from 002_CalmeZa. The component's printer is "TIFF-Xchange V3" (a spool
' folder of the printer stand-in); while tuned, each job printed on it becomes a real TIFF image of
' the printed text at FileName & ".tif" (System.Drawing).
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices

Namespace CalmeZaStub

    <ComVisible(True), ProgId("CalmeZa.Tuner")>
    Public Class Tuner
        Implements CalmeZa.Tuner

        ''' <summary>The printer the component installs.</summary>
        Public Const PrinterName As String = "TIFF-Xchange V3"

        Public Event OnStartPrint As CalmeZa._ITunerEvents_OnStartPrintEventHandler Implements CalmeZa._ITunerEvents_Event.OnStartPrint
        Public Event OnEndPrint As CalmeZa._ITunerEvents_OnEndPrintEventHandler Implements CalmeZa._ITunerEvents_Event.OnEndPrint
        Public Event OnQuerySettings As CalmeZa._ITunerEvents_OnQuerySettingsEventHandler Implements CalmeZa._ITunerEvents_Event.OnQuerySettings

        ''' <summary>The output file without its extension.</summary>
        Public Property FileName As String = "" Implements CalmeZa.ITuner.FileName
        ''' <summary>Kept only: the stand-in needs no unlock code.</summary>
        Public Property UnLock As String = "" Implements CalmeZa.ITuner.UnLock
        ''' <summary>Kept only.</summary>
        Public Property AppPath As String = "" Implements CalmeZa.ITuner.AppPath

        ''' <summary>Tunes the printer: its next jobs are written as TIFF files named by FileName.</summary>
        Public Sub Apply() Implements CalmeZa.ITuner.Apply
            Dim sFile = FileName & ".tif"
            Printers.Spooler.Drivers(PrinterName) = Sub(document, text) WriteTiff(text, sFile)
        End Sub

        ''' <summary>Gives the printer back its untuned settings.</summary>
        Public Sub Revoke() Implements CalmeZa.ITuner.Revoke
            Printers.Spooler.Drivers.Remove(PrinterName)
        End Sub

        Public Sub Reset() Implements CalmeZa.ITuner.Reset
            FileName = ""
            UnLock = ""
            AppPath = ""
        End Sub

        ''' <summary>Printing here ends before the print call returns, so there is nothing to wait for.</summary>
        Public Sub WaitForFinish() Implements CalmeZa.ITuner.WaitForFinish
        End Sub

        Public Sub WaitForFinish2(initialTimeOut As Integer) Implements CalmeZa.ITuner.WaitForFinish2
        End Sub

        Public Sub PrintFile(FileName As String, prnname As String) Implements CalmeZa.ITuner.PrintFile
            Throw New NotSupportedException("PrintFile is not used by the program.")
        End Sub

        Public Sub PrintFile2(FileName As String, prnname As String, initialTimeOut As Integer) Implements CalmeZa.ITuner.PrintFile2
            Throw New NotSupportedException("PrintFile2 is not used by the program.")
        End Sub

        Public Sub PrintFile3(FileName As String, prnname As String, initialTimeOut As Integer, flags As UInteger) Implements CalmeZa.ITuner.PrintFile3
            Throw New NotSupportedException("PrintFile3 is not used by the program.")
        End Sub

        ''' <summary>One page, black 10 pt text on white, as tall as the lines need.</summary>
        Private Shared Sub WriteTiff(text As String, file As String)
            Dim lines = text.Replace(vbCr, "").TrimEnd(ChrW(10)).Split(ChrW(10))
            Using font As New Font(FontFamily.GenericMonospace, 10), bmp As New Bitmap(850, Math.Max(1100, 60 + 16 * lines.Length), PixelFormat.Format24bppRgb)
                Using g = Graphics.FromImage(bmp)
                    g.Clear(Color.White)
                    For i = 0 To lines.Length - 1
                        g.DrawString(lines(i).Replace(vbTab, "    "), font, Brushes.Black, 40, 40 + 16 * i)
                    Next
                End Using
                ' Saved through a stream: the program's paths use backslashes, which only managed file access maps.
                Using fs As New FileStream(file, FileMode.Create)
                    bmp.Save(fs, ImageFormat.Tiff)
                End Using
            End Using
        End Sub
    End Class

End Namespace
