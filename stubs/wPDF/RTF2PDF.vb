' Stand-in for the wPDF library (WPCubed wPDF RTF2PDF): turns the plain text of an RTF file into a PDF through PDFsharp.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports PdfSharp.Drawing
Imports PdfSharp.Fonts
Imports PdfSharp.Pdf

Namespace wPDF

    Public Class RTF2PDF
        Private _lines As String() = {}

        ' PDFsharp finds no fonts by itself on Linux; every face is taken from the Segoe WP font that ships inside the package.
        Shared Sub New()
            If GlobalFontSettings.FontResolver Is Nothing Then GlobalFontSettings.FontResolver = New PackageFont()
        End Sub

        Private Class PackageFont
            Implements IFontResolver

            Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As FontResolverInfo Implements IFontResolver.ResolveTypeface
                Return New FontResolverInfo("SegoeWP")
            End Function

            Public Function GetFont(faceName As String) As Byte() Implements IFontResolver.GetFont
                Return PdfSharp.WPFonts.FontDataHelper.SegoeWP
            End Function
        End Class

        ''' <summary>No licence is needed here; the arguments are ignored.</summary>
        Public Sub SetLicense(Name As String, Code As String, Number As UInteger)
        End Sub

        ''' <summary>Reads the RTF file and keeps its text, one string a line.</summary>
        Public Sub LoadRTF(FileName As String)
            _lines = RtfText(File.ReadAllText(FileName, Encoding.GetEncoding(1252))).Replace(vbTab, "    ").Split({vbLf}, StringSplitOptions.None)
        End Sub

        ''' <summary>Writes the loaded text to a PDF, in 10 pt type, as many pages as it needs.</summary>
        Public Sub Export(FileName As String)
            Dim doc As New PdfDocument
            Dim font As New XFont("Arial", 10)
            Dim n = 0
            Do
                Dim page = doc.AddPage()
                Using g = XGraphics.FromPdfPage(page)
                    Dim y = 50.0
                    While n < _lines.Length AndAlso y < page.Height.Point - 50
                        g.DrawString(_lines(n), font, XBrushes.Black, 50, y)
                        y += 14
                        n += 1
                    End While
                End Using
            Loop While n < _lines.Length
            doc.Save(FileName)
        End Sub

        ''' <summary>The text of an RTF document: \par and \line end lines, \tab is a tab, and the font, colour and style tables, pictures and \* groups are skipped.</summary>
        Private Shared Function RtfText(rtf As String) As String
            Dim sb As New StringBuilder
            Dim depth = 0, skipAt = -1, i = 0
            While i < rtf.Length
                Dim c = rtf(i)
                i += 1
                If c = "{"c Then
                    depth += 1
                    If skipAt < 0 AndAlso Regex.IsMatch(rtf.Substring(i), "^\\(\*|fonttbl|colortbl|stylesheet|info|pict)") Then skipAt = depth
                ElseIf c = "}"c Then
                    If depth = skipAt Then skipAt = -1
                    depth -= 1
                ElseIf c = "\"c Then
                    Dim m = Regex.Match(rtf.Substring(i), "^(?:([\\{}])|'([0-9a-fA-F]{2})|([a-z]+)(-?\d+)? ?|.)", RegexOptions.Singleline)
                    i += m.Length
                    If skipAt >= 0 Then Continue While
                    If m.Groups(1).Success Then
                        sb.Append(m.Groups(1).Value)
                    ElseIf m.Groups(2).Success Then
                        sb.Append(Encoding.GetEncoding(1252).GetString({Convert.ToByte(m.Groups(2).Value, 16)}))
                    Else
                        Select Case m.Groups(3).Value
                            Case "par", "line" : sb.Append(vbLf)
                            Case "tab" : sb.Append(vbTab)
                            Case "u"
                                sb.Append(ChrW(CInt(m.Groups(4).Value) And &HFFFF))
                                If i < rtf.Length AndAlso rtf(i) <> "\"c AndAlso rtf(i) <> "{"c AndAlso rtf(i) <> "}"c Then i += 1 ' the one-character fallback
                        End Select
                    End If
                ElseIf c <> vbCr AndAlso c <> vbLf AndAlso skipAt < 0 Then
                    sb.Append(c)
                End If
            End While
            Return sb.ToString().TrimEnd(ChrW(10))
        End Function
    End Class

End Namespace
