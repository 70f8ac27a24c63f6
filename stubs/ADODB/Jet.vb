' Stand-in for the ADODB library (ADO 2.x interop): what the Jet engine did for this program's SQL,
' done on the SQLite repository.
'
' Dates. The program writes dates into SQL as text in the current culture ("'" & aDate & "'" gives
' the "G", "d" or "T" pattern, ToShortTimeString the "t" pattern), which Jet turned into dates. Here
' every quoted literal that is exactly such culture text is rewritten before SQLite sees it: a
' date (with or without time) becomes 'yyyy-MM-dd HH:mm:ss', a time of day becomes 'HH:mm:ss'.
' Literals already in that ISO form ('yyyy-MM-dd', 'yyyy-MM-dd HH:mm:ss', 'HH:mm:ss') and all
' other text are left alone. So dates are stored as ISO text and compare and sort as dates.
' Now() returns the same 'yyyy-MM-dd HH:mm:ss' text (local time); DATEDIFF(interval, d1, d2) is
' VB's DateDiff on the parsed values, for 'd' on their dates alone, so that it counts calendar days
' as Jet did, not whole 24-hour periods. When read back, DATETIME/TIME/DATE columns come back as Date
' (a time of day on 1899-12-30, Jet's zero date); text that does not parse comes back as text.
' SELECT [DISTINCT] TOP n ... becomes SELECT [DISTINCT] ... LIMIT n.
' Case-insensitive text comparison is left to the schema (TEXT COLLATE NOCASE columns).
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace ADODB

    Friend Module Jet

        Private ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture
        Private ReadOnly IsoDate As String() = {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd"}
        Private Const IsoTime As String = "HH:mm:ss"
        Friend Const IsoFormat As String = "yyyy-MM-dd HH:mm:ss"

        ''' <summary>Jet SQL as this program writes it, turned into SQLite SQL.</summary>
        Friend Function ToSqlite(sql As String) As String
            Dim top = Regex.Match(sql, "^(\s*SELECT\s+(?:DISTINCT\s+)?)TOP\s+(\d+)\s+(.*?)[\s;]*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If top.Success Then sql = top.Groups(1).Value & top.Groups(3).Value & " LIMIT " & top.Groups(2).Value
            Return Regex.Replace(sql, "'(?:[^']|'')*'",
                Function(m)
                    Dim iso = ToIso(m.Value.Substring(1, m.Value.Length - 2).Replace("''", "'"))
                    Return If(iso Is Nothing, m.Value, "'" & iso & "'")
                End Function)
        End Function

        ''' <summary>Culture date/time text, as VB writes a Date, as ISO text; Nothing for anything else.</summary>
        Friend Function ToIso(s As String) As String
            Dim d As Date
            If Date.TryParseExact(s, IsoDate, Inv, DateTimeStyles.None, d) OrElse
               Date.TryParseExact(s, IsoTime, Inv, DateTimeStyles.None, d) Then Return Nothing
            Dim f = CultureInfo.CurrentCulture.DateTimeFormat
            If Date.TryParseExact(s, Patterns(f, "Ggd"), f, DateTimeStyles.None, d) Then Return d.ToString(IsoFormat, Inv)
            If Date.TryParseExact(s, Patterns(f, "Tt"), f, DateTimeStyles.None, d) Then Return d.ToString(IsoTime, Inv)
            Return Nothing
        End Function

        Private Function Patterns(f As DateTimeFormatInfo, kinds As String) As String()
            Return kinds.SelectMany(Function(k) f.GetAllDateTimePatterns(k)).ToArray()
        End Function

        ''' <summary>A stored date text (ISO, or culture text written before) as a Date, else the text itself.</summary>
        Friend Function StoredDate(s As String) As Object
            Dim iso = If(ToIso(s), s), d As Date
            If Date.TryParseExact(iso, IsoDate, Inv, DateTimeStyles.None, d) Then Return d
            If Date.TryParseExact(iso, IsoTime, Inv, DateTimeStyles.NoCurrentDateDefault, d) Then Return #12/30/1899#.Add(d.TimeOfDay)
            Return s
        End Function

        ''' <summary>One SQLite value typed as Jet gave it: Integer (Long when larger), Double, String, Date or DBNull.</summary>
        Friend Function Value(r As SqliteDataReader, i As Integer) As Object
            If r.IsDBNull(i) Then Return DBNull.Value
            Dim decl = r.GetDataTypeName(i).ToUpperInvariant()
            Dim text As String
            Try
                text = r.GetString(i)   ' succeeds only for values stored as text
            Catch ex As InvalidCastException
                Dim n = r.GetDouble(i)
                If decl.Contains("REAL") OrElse decl.Contains("FLOA") OrElse decl.Contains("DOUB") OrElse n <> Math.Floor(n) Then Return n
                Dim l = r.GetInt64(i)
                Return If(l >= Integer.MinValue AndAlso l <= Integer.MaxValue, CObj(CInt(l)), l)
            End Try
            If decl.Contains("DATE") OrElse decl.Contains("TIME") Then Return StoredDate(text)
            Return text
        End Function

    End Module

    <SqliteFunction(Name:="Now", Arguments:=0, FuncType:=FunctionType.Scalar)>
    Friend Class JetNow : Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            Return Date.Now.ToString(Jet.IsoFormat, CultureInfo.InvariantCulture)
        End Function
    End Class

    <SqliteFunction(Name:="DateDiff", Arguments:=3, FuncType:=FunctionType.Scalar)>
    Friend Class JetDateDiff : Inherits SqliteFunction
        Public Overrides Function Invoke(args As Object()) As Object
            If args.Any(Function(a) a Is Nothing OrElse TypeOf a Is DBNull) Then Return DBNull.Value
            Dim d1 As Object = Jet.StoredDate(CStr(args(1))), d2 As Object = Jet.StoredDate(CStr(args(2)))
            If CStr(args(0)).ToLowerInvariant() = "d" Then d1 = CDate(d1).Date : d2 = CDate(d2).Date
            Return DateAndTime.DateDiff(CStr(args(0)), d1, d2)
        End Function
    End Class

End Namespace
