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
        ''' Design and preview views open the report; preview shows its rows in a window when the
        ''' application is visible. Normal view prints the report, as text lines, on the default
        ''' printer through the printer stand-in (stubs/Printers).
        ''' </summary>
        Public Sub OpenReport(ReportName As String, Optional View As AcView = AcView.acViewNormal, Optional FilterName As Object = Nothing,
                              Optional WhereCondition As Object = Nothing, Optional WindowMode As AcWindowMode = AcWindowMode.acWindowNormal,
                              Optional OpenArgs As Object = Nothing)
            If View <> AcView.acViewNormal Then
                ReportData.RecordSource(_app, ReportName)
                _app.OpenReports.Add(ReportName)
                If View = AcView.acViewPreview AndAlso _app.Visible Then _app.ShowPreview(ReportName, ReportData.Rows(_app, ReportName))
                Return
            End If
            Printers.Spooler.Print(Printers.Spooler.DefaultPrinter(), ReportName, ReportData.Render(_app, ReportName, "MS-DOS Text", ""))
        End Sub

        Public Sub Close(ObjectType As AcObjectType, ObjectName As String, Save As AcCloseSave)
            _app.OpenReports.Remove(ObjectName)
        End Sub

        ''' <summary>Maximises the preview window, when one is shown.</summary>
        Public Sub Maximize()
            If _app.Preview IsNot Nothing Then _app.Preview.WindowState = Windows.Forms.FormWindowState.Maximized
        End Sub

        ''' <summary>Runs the report's record source and writes its rows to OutputFile in the acFormat* format named.</summary>
        Public Sub OutputTo(ObjectType As AcOutputObjectType, ObjectName As String, OutputFormat As Object, OutputFile As String)
            Dim sFormat = CStr(OutputFormat).Split("("c)(0).Trim()
            If sFormat = "Microsoft Excel" Then
                File.WriteAllBytes(OutputFile, ReportData.Biff(ReportData.Rows(_app, ObjectName)))
                Return
            End If
            File.WriteAllText(OutputFile, ReportData.Render(_app, ObjectName, sFormat, OutputFile))
            ' An IDC file names its HTML extension template, written beside it.
            If sFormat = "Microsoft IIS" Then File.WriteAllText(Path.ChangeExtension(OutputFile, ".htx"), ReportData.Render(_app, ObjectName, "HTX", OutputFile))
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

        ''' <summary>
        ''' The SQL the record source runs: a saved query's SQL, an SQL statement or all of a table;
        ''' a Jet PARAMETERS clause is dropped (its declarations are given in declared).
        ''' </summary>
        Function SourceSQL(app As Application, reportName As String, Optional ByRef declared As String = "") As String
            Dim source = RecordSource(app, reportName)
            Using con = Connect(app)
                Dim sql = Scalar(con, "SELECT SQL FROM MSysQueries WHERE Name = @n COLLATE NOCASE", source)
                If sql Is Nothing Then sql = If(Regex.IsMatch(source, "^\s*(SELECT|PARAMETERS)\b", RegexOptions.IgnoreCase), source, "SELECT * FROM [" & source & "]")
                declared = Regex.Match(CStr(sql), "^\s*PARAMETERS\s+((?:\[[^\]]*\]|[^;])*);", RegexOptions.IgnoreCase).Groups(1).Value
                Return Regex.Replace(CStr(sql), "^\s*PARAMETERS\s+(?:\[[^\]]*\]|[^;])*;", "", RegexOptions.IgnoreCase).Trim().TrimEnd(";"c)
            End Using
        End Function

        ''' <summary>
        ''' Runs the record source: the column names first, then one array of text values a row. As
        ''' Access does, it asks for the value of each parameter the query declares.
        ''' </summary>
        Function Rows(app As Application, reportName As String) As List(Of String())
            Dim declared As String = ""
            Dim sql = SourceSQL(app, reportName, declared)
            Dim result As New List(Of String())
            Using con = Connect(app), cmd = con.CreateCommand()
                For Each m As Match In Regex.Matches(declared, "(\[[^\]]*\]|[^\s,\[]+)\s+\w+\s*(?:\([^)]*\))?")
                    Dim name = m.Groups(1).Value
                    sql = Regex.Replace(sql, "(?<![\w\[.])" & Regex.Escape(name) & "(?![\w\]])", "@p" & m.Index, RegexOptions.IgnoreCase)
                    cmd.Parameters.AddWithValue("@p" & m.Index, InputBox(name.Trim("["c, "]"c), "Enter Parameter Value"))
                Next
                cmd.CommandText = sql
                Using r = cmd.ExecuteReader()
                    result.Add(Enumerable.Range(0, r.FieldCount).Select(Function(i) r.GetName(i)).ToArray())
                    While r.Read()
                        Dim row(r.FieldCount - 1) As String
                        For i = 0 To r.FieldCount - 1
                            row(i) = Convert.ToString(r.GetValue(i))
                        Next
                        result.Add(row)
                    End While
                End Using
            End Using
            Return result
        End Function

        ''' <summary>
        ''' The report's rows as text in the plainest form of each format: HTML, ASP, DAP and Snapshot
        ''' as an HTML table (HTML with Access's First/Previous/Next/Last links, which MergeHTMLFiles
        ''' cuts at), IIS as an IDC file naming the data source, its HTX template and the SQL (HTX:
        ''' the template, with a detail section per row), Rich Text Format as RTF lines, MS-DOS Text
        ''' as tab-separated lines.
        ''' </summary>
        Function Render(app As Application, reportName As String, format As String, file As String) As String
            Dim all = Rows(app, reportName)
            Dim cols = all(0), body = all.Skip(1)
            Dim sb As New StringBuilder
            Dim h = Function(s As String) WebUtility.HtmlEncode(s)
            Select Case format
                Case "MS-DOS Text"
                    For Each row In all
                        sb.Append(String.Join(vbTab, row)).Append(vbCrLf)
                    Next
                Case "Rich Text Format"
                    sb.Append("{\rtf1\ansi\deff0{\fonttbl{\f0 Arial;}}\f0\fs20 {\b ").Append(Rtf(reportName)).Append("}\par" & vbCrLf)
                    For Each row In all
                        sb.Append(String.Join("\tab ", row.Select(AddressOf Rtf))).Append("\par" & vbCrLf)
                    Next
                    sb.Append("}")
                Case "Microsoft IIS"
                    sb.Append("Datasource: ").Append(Path.GetFileNameWithoutExtension(app.DatabasePath.Replace("\"c, "/"c))).Append(vbCrLf)
                    sb.Append("Template: ").Append(Path.ChangeExtension(Path.GetFileName(file.Replace("\"c, "/"c)), ".htx")).Append(vbCrLf)
                    sb.Append("SQLStatement:" & vbCrLf & "+").Append(SourceSQL(app, reportName).Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf & "+")).Append(vbCrLf)
                Case "HTX"
                    sb.Append("<html><head><title>").Append(h(reportName)).Append("</title></head><body>" & vbCrLf)
                    sb.Append("<table border=""1""><caption>").Append(h(reportName)).Append("</caption>" & vbCrLf)
                    sb.Append("<tr><th>").Append(String.Join("</th><th>", cols.Select(h))).Append("</th></tr>" & vbCrLf)
                    sb.Append("<%begindetail%>" & vbCrLf & "<tr><td><%").Append(String.Join("%></td><td><%", cols)).Append("%></td></tr>" & vbCrLf & "<%enddetail%>" & vbCrLf)
                    sb.Append("</table>" & vbCrLf & "</body></html>" & vbCrLf)
                Case "HTML", "Microsoft Active Server Pages", "Microsoft Access Data Access Page", "Snapshot Format"
                    sb.Append("<html><head><meta charset=""utf-8""><title>").Append(h(reportName)).Append("</title></head><body>" & vbCrLf)
                    sb.Append("<table border=""1""><caption>").Append(h(reportName)).Append("</caption>" & vbCrLf)
                    sb.Append("<tr><th>").Append(String.Join("</th><th>", cols.Select(h))).Append("</th></tr>" & vbCrLf)
                    For Each row In body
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
            Return sb.ToString()
        End Function

        ''' <summary>An Excel worksheet in BIFF: BOF, CODEPAGE 1252, one LABEL record a cell (names in row 0), EOF.</summary>
        Function Biff(all As List(Of String())) As Byte()
            Using ms As New MemoryStream, w As New BinaryWriter(ms)
                For Each v As Short In {&H809S, 8S, 0S, &H10S, 0S, 0S, &H42S, 2S, 1252S}
                    w.Write(v)
                Next
                For r = 0 To all.Count - 1
                    For c = 0 To all(r).Length - 1
                        Dim b = Encoding.GetEncoding(1252).GetBytes(Left(all(r)(c), 255))
                        For Each v As Short In {&H204S, CShort(8 + b.Length), CShort(r), CShort(c), 0S, CShort(b.Length)}
                            w.Write(v)
                        Next
                        w.Write(b)
                    Next
                Next
                w.Write(&HAS)
                w.Write(0S)
                Return ms.ToArray()
            End Using
        End Function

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
