' Stand-in for Microsoft Access automation (the Access object library): DoCmd, and the report data and file writers behind it.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Access

    Public Class DoCmd
        Private ReadOnly _app As Application

        Friend Sub New(app As Application)
            _app = app
        End Sub

        ''' <summary>
        ''' Design and preview views open the report (nothing is shown). Normal view prints it: the
        ''' printers here are folders, so its rows are written as a text file into
        ''' &lt;temp&gt;/mars-printers/&lt;default printer&gt;/. The default printer is the name before the
        ''' first comma of HKCU\Software\Microsoft\Windows NT\CurrentVersion\Windows\Device (what
        ''' clsPrinters.SetDefaultPrinter writes), or "Default" when that is empty.
        ''' </summary>
        Public Sub OpenReport(ReportName As String, Optional View As AcView = AcView.acViewNormal, Optional FilterName As Object = Nothing,
                              Optional WhereCondition As Object = Nothing, Optional WindowMode As AcWindowMode = AcWindowMode.acWindowNormal,
                              Optional OpenArgs As Object = Nothing)
            If View <> AcView.acViewNormal Then
                ReportData.RecordSource(_app, ReportName)
                _app.OpenReports.Add(ReportName)
                Return
            End If
            Dim device As String = Nothing
            Using k = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows NT\CurrentVersion\Windows")
                If k IsNot Nothing Then device = CStr(k.GetValue("Device"))
            End Using
            Dim printer = If(device, "").Split(","c)(0).Trim()
            If printer = "" Then printer = "Default"
            Dim folder = Path.Combine(Path.GetTempPath(), "mars-printers", ReportData.SafeName(printer))
            Directory.CreateDirectory(folder)
            Dim file = Path.Combine(folder, ReportData.SafeName(ReportName) & " " & Date.Now.ToString("yyyyMMddHHmmssfff") & ".txt")
            ReportData.Write(_app, ReportName, "MS-DOS Text", file)
        End Sub

        Public Sub Close(ObjectType As AcObjectType, ObjectName As String, Save As AcCloseSave)
            _app.OpenReports.Remove(ObjectName)
        End Sub

        ''' <summary>No window to maximise.</summary>
        Public Sub Maximize()
        End Sub

        ''' <summary>Runs the report's record source and writes its rows to OutputFile in the acFormat* format named.</summary>
        Public Sub OutputTo(ObjectType As AcOutputObjectType, ObjectName As String, OutputFormat As Object, OutputFile As String)
            ReportData.Write(_app, ObjectName, CStr(OutputFormat).Split("("c)(0).Trim(), OutputFile)
        End Sub
    End Class

    Friend Module ReportData

        Private Function Connect(app As Application) As SqliteConnection
            If app.DatabasePath Is Nothing Then Throw New InvalidOperationException("There is no current database open.")
            Dim con As New SqliteConnection("Data Source=" & If(Path.DirectorySeparatorChar = "/"c, app.DatabasePath.Replace("\"c, "/"c), app.DatabasePath))
            con.Open()
            Return con
        End Function

        Private Function Scalar(con As SqliteConnection, sql As String, name As String) As Object
            Using cmd = con.CreateCommand()
                cmd.CommandText = sql
                cmd.Parameters.AddWithValue("@n", name)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Function RecordSource(app As Application, reportName As String) As String
            Using con = Connect(app)
                Dim rs = Scalar(con, "SELECT RecordSource FROM MSysReports WHERE Name = @n COLLATE NOCASE", reportName)
                If rs Is Nothing Then Throw New ArgumentException("The report name '" & reportName & "' you entered is misspelled or refers to a report that doesn't exist.")
                Return If(TypeOf rs Is DBNull, "", CStr(rs))
            End Using
        End Function

        Function SafeName(name As String) As String
            For Each c In Path.GetInvalidFileNameChars().Concat({"\"c, "/"c, ":"c})
                name = name.Replace(c, "_"c)
            Next
            Return name
        End Function

        ''' <summary>
        ''' Runs the record source (a saved query, an SQL statement or a table name; a Jet PARAMETERS
        ''' clause is dropped) and writes the rows: HTML, ASP, DAP, IIS, Snapshot and Excel as an HTML
        ''' table (HTML with Access's First/Previous/Next/Last links, which MergeHTMLFiles cuts at),
        ''' Rich Text Format as RTF lines, MS-DOS Text as tab-separated lines.
        ''' </summary>
        Sub Write(app As Application, reportName As String, format As String, file As String)
            Dim source = RecordSource(app, reportName)
            Dim cols As New List(Of String), rows As New List(Of String())
            Using con = Connect(app)
                Dim sql = Scalar(con, "SELECT SQL FROM MSysQueries WHERE Name = @n COLLATE NOCASE", source)
                If sql Is Nothing Then sql = If(Regex.IsMatch(source, "^\s*(SELECT|PARAMETERS)\b", RegexOptions.IgnoreCase), source, "SELECT * FROM [" & source & "]")
                sql = Regex.Replace(CStr(sql), "^\s*PARAMETERS\s+(?:\[[^\]]*\]|[^;])*;", "", RegexOptions.IgnoreCase).Trim().TrimEnd(";"c)
                Using cmd = con.CreateCommand()
                    cmd.CommandText = sql
                    Using r = cmd.ExecuteReader()
                        For i = 0 To r.FieldCount - 1
                            cols.Add(r.GetName(i))
                        Next
                        While r.Read()
                            Dim row(r.FieldCount - 1) As String
                            For i = 0 To r.FieldCount - 1
                                row(i) = Convert.ToString(r.GetValue(i))
                            Next
                            rows.Add(row)
                        End While
                    End Using
                End Using
            End Using

            Dim sb As New StringBuilder
            Select Case format
                Case "MS-DOS Text"
                    sb.Append(String.Join(vbTab, cols)).Append(vbCrLf)
                    For Each row In rows
                        sb.Append(String.Join(vbTab, row)).Append(vbCrLf)
                    Next
                Case "Rich Text Format"
                    sb.Append("{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0\fs20 {\b ").Append(Rtf(reportName)).Append("}\par" & vbCrLf)
                    For Each row In {cols.ToArray()}.Concat(rows)
                        sb.Append(String.Join("\tab ", row.Select(AddressOf Rtf))).Append("\par" & vbCrLf)
                    Next
                    sb.Append("}")
                Case "HTML", "Microsoft Active Server Pages", "Microsoft Access Data Access Page", "Microsoft IIS", "Snapshot Format", "Microsoft Excel"
                    Dim h = Function(s As String) WebUtility.HtmlEncode(s)
                    sb.Append("<html><head><meta charset=""utf-8""><title>").Append(h(reportName)).Append("</title></head><body>" & vbCrLf)
                    sb.Append("<table border=""1""><caption>").Append(h(reportName)).Append("</caption>" & vbCrLf)
                    sb.Append("<tr><th>").Append(String.Join("</th><th>", cols.Select(h))).Append("</th></tr>" & vbCrLf)
                    For Each row In rows
                        sb.Append("<tr><td>").Append(String.Join("</td><td>", row.Select(h))).Append("</td></tr>" & vbCrLf)
                    Next
                    sb.Append("</table>" & vbCrLf)
                    If format = "HTML" Then
                        Dim f = h(Path.GetFileName(file.Replace("\"c, "/"c)))
                        sb.AppendFormat("<a href=""{0}"">First</a> <a href=""{0}"">Previous</a> <a href=""{0}"">Next</a> <a href=""{0}"">Last</a>" & vbCrLf, f)
                    End If
                    sb.Append("</body></html>" & vbCrLf)
                Case Else
                    Throw New ArgumentException("The format '" & format & "' is not one Access can output a report in.")
            End Select
            IO.File.WriteAllText(file, sb.ToString())
        End Sub

        Private Function Rtf(s As String) As String
            Dim sb As New StringBuilder
            For Each c In s
                Select Case c
                    Case "\"c, "{"c, "}"c : sb.Append("\"c).Append(c)
                    Case ChrW(9) : sb.Append("\tab ")
                    Case ChrW(10) : sb.Append("\line ")
                    Case ChrW(13)
                    Case Else : If AscW(c) < 128 Then sb.Append(c) Else sb.Append("\u").Append(CShort(AscW(c) - If(AscW(c) > 32767, 65536, 0))).Append("?")
                End Select
            Next
            Return sb.ToString()
        End Function
    End Module

End Namespace
