' Stand-in for the ADODB library (ADO 2.x interop): Connection, Recordset, Fields, Command and the
' enums this program uses. A Jet connection string opens its Data Source file as SQLite (Mono.Data.Sqlite,
' with the Jet dialect of Jet.vb); anything else is an ODBC data source (System.Data.Odbc), whose SQL
' passes through unchanged. A recordset reads all its rows into memory when it opens.
Imports System.Data
Imports System.Data.Common
Imports System.Data.Odbc
Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

<Assembly: InternalsVisibleTo("ADOX")>

Namespace ADODB

    Public Enum CursorTypeEnum
        adOpenForwardOnly = 0
        adOpenStatic = 3
    End Enum

    Public Enum LockTypeEnum
        adLockReadOnly = 1
        adLockOptimistic = 3
    End Enum

    Public Enum CursorLocationEnum
        adUseClient = 3
    End Enum

    Public Enum ConnectModeEnum
        adModeShareDenyNone = 16
    End Enum

    Public Enum PersistFormatEnum
        adPersistXML = 1
    End Enum

    Public Enum ParameterDirectionEnum
        adParamInput = 1
    End Enum

    Public Enum ObjectStateEnum
        adStateClosed = 0
        adStateOpen = 1
    End Enum

    ''' <summary>ADO type codes: the string types the program tests, and those ADOX reports for other columns.</summary>
    Public Enum DataTypeEnum
        adSmallInt = 2
        adInteger = 3
        adSingle = 4
        adDouble = 5
        adBSTR = 8
        adDate = 7
        adBoolean = 11
        adTinyInt = 16
        adBigInt = 20
        adGUID = 72
        adBinary = 128
        adChar = 129
        adWChar = 130
        adNumeric = 131
        adDBDate = 133
        adDBTime = 134
        adDBTimeStamp = 135
        adVarChar = 200
        adLongVarChar = 201
        adVarWChar = 202
        adLongVarWChar = 203
        adVarBinary = 204
        adLongVarBinary = 205
    End Enum

    Public Class Connection
        Private db As DbConnection
        Private isSqlite As Boolean
        ''' <summary>The ODBC connection string, for ADOX's catalog calls (Nothing on the SQLite repository).</summary>
        Friend OdbcString As String

        ''' <summary>Kept only: SQLite files are always shared between connections and processes.</summary>
        Public Property Mode As ConnectModeEnum

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(JetNow))
            SqliteFunction.RegisterFunction(GetType(JetDateDiff))
        End Sub

        ''' <summary>Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=file;...") opens file as SQLite;
        ''' Open(dsn, user, password[, options]) opens an ODBC data source (a DSN name or an ODBC string).</summary>
        Public Sub Open(ConnectionString As String, Optional UserID As String = "", Optional Password As String = "", Optional Options As Integer = -1)
            If Regex.IsMatch(ConnectionString, "Provider\s*=\s*Microsoft\.Jet", RegexOptions.IgnoreCase) Then
                Dim file = Regex.Match(ConnectionString, "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase).Groups(1).Value.Trim()
                db = New SqliteConnection("Data Source=" & file & ";FailIfMissing=True")
                isSqlite = True
            Else
                OdbcString = If(ConnectionString.Contains("="), ConnectionString, "DSN=" & ConnectionString)
                If UserID <> "" Then OdbcString &= ";UID=" & UserID
                If Password <> "" Then OdbcString &= ";PWD=" & Password
                db = New OdbcConnection(OdbcString)
            End If
            db.Open()
        End Sub

        ''' <summary>On a data source, a command that does not run as a statement is tried, as ADO tries a
        ''' command of unknown type, as a stored procedure: its first word the name, the rest the arguments.</summary>
        Public Sub Execute(CommandText As String)
            Try
                Using cmd = NewCommand(CommandText, Nothing)
                    cmd.ExecuteNonQuery()
                End Using
            Catch ex As OdbcException
                Dim proc = Regex.Match(CommandText, "^\s*([\w.]+)\s*(.*?)\s*$", RegexOptions.Singleline)
                If Not proc.Success Then Throw
                Try
                    Using cmd = NewCommand("{call " & proc.Groups(1).Value & "(" & proc.Groups(2).Value & ")}", Nothing)
                        cmd.ExecuteNonQuery()
                    End Using
                Catch
                    Throw ex
                End Try
            End Try
        End Sub

        Public Sub Close()
            db.Close()
        End Sub

        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(db IsNot Nothing AndAlso db.State = ConnectionState.Open, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property

        ''' <summary>A command on this connection; values bind to the ? marks in order.</summary>
        Friend Function NewCommand(sql As String, values As IEnumerable(Of Parameter)) As DbCommand
            Dim cmd = db.CreateCommand()
            cmd.CommandText = If(isSqlite, Jet.ToSqlite(sql), sql)
            For Each p In If(values, {})
                Dim dp = cmd.CreateParameter()
                dp.Value = If(p.Value Is Nothing, DBNull.Value, p.Value)
                If isSqlite AndAlso TypeOf p.Value Is Date Then dp.Value = CDate(p.Value).ToString(Jet.IsoFormat, Globalization.CultureInfo.InvariantCulture)
                cmd.Parameters.Add(dp)
            Next
            Return cmd
        End Function
    End Class

    Public Class Recordset
        Private names As New List(Of String)
        Private rows As New List(Of Object())
        Private pos As Integer
        Private isOpen As Boolean

        Public Property CursorType As CursorTypeEnum = CursorTypeEnum.adOpenForwardOnly
        Public Property CursorLocation As CursorLocationEnum
        Public ReadOnly Property Fields As New Fields(Me)

        ''' <summary>Runs Source on ActiveConnection; without a connection, Source is a file written by Save.</summary>
        Public Sub Open(Source As Object, Optional ActiveConnection As Object = Nothing, Optional CursorType As CursorTypeEnum = -1,
                        Optional LockType As LockTypeEnum = -1, Optional Options As Integer = -1)
            If CursorType <> -1 Then Me.CursorType = CursorType
            If ActiveConnection Is Nothing Then
                Dim t As New DataTable()
                t.ReadXml(CStr(Source))
                Fill(t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName), t.Rows.Cast(Of DataRow).Select(Function(r) r.ItemArray))
            Else
                Load(CType(ActiveConnection, Connection).NewCommand(CStr(Source), Nothing))
            End If
        End Sub

        Friend Sub Load(cmd As DbCommand)
            Using c = cmd, r = c.ExecuteReader()
                Dim n = Enumerable.Range(0, r.FieldCount).Select(Function(i) r.GetName(i)).ToList()
                ' Jet names a column that several joined tables share Table.Column.
                Dim common = n.GroupBy(Function(x) x.ToLowerInvariant()).Where(Function(g) g.Count() > 1).Select(Function(g) g.Key).ToList()
                If common.Count > 0 Then
                    Dim schema = r.GetSchemaTable()
                    For i = 0 To n.Count - 1
                        Dim table = schema.Rows(i)("BaseTableName").ToString()
                        If table <> "" AndAlso common.Contains(n(i).ToLowerInvariant()) Then n(i) = table & "." & n(i)
                    Next
                End If
                Dim data As New List(Of Object())
                Dim lite = TryCast(r, SqliteDataReader)
                While r.Read()
                    data.Add(Enumerable.Range(0, r.FieldCount).Select(Function(i) If(lite Is Nothing, r.GetValue(i), Jet.Value(lite, i))).ToArray())
                End While
                Fill(n, data)
            End Using
        End Sub

        Private Sub Fill(fieldNames As IEnumerable(Of String), data As IEnumerable(Of Object()))
            names = fieldNames.ToList()
            rows = data.ToList()
            pos = 0
            isOpen = True
        End Sub

        Public ReadOnly Property State As ObjectStateEnum
            Get
                Return If(isOpen, ObjectStateEnum.adStateOpen, ObjectStateEnum.adStateClosed)
            End Get
        End Property

        ''' <summary>No move goes before the first row here, so BOF is True only on an empty recordset.</summary>
        Public ReadOnly Property BOF As Boolean
            Get
                Return rows.Count = 0
            End Get
        End Property

        Public ReadOnly Property EOF As Boolean
            Get
                Return pos >= rows.Count
            End Get
        End Property

        ''' <summary>The row count on a static cursor; -1 on a forward-only one, as ADO.</summary>
        Public ReadOnly Property RecordCount As Integer
            Get
                Return If(CursorType = CursorTypeEnum.adOpenStatic, rows.Count, -1)
            End Get
        End Property

        Public Sub MoveNext()
            pos += 1
        End Sub

        Public Sub MoveFirst()
            pos = 0
        End Sub

        Public Sub Close()
            Fill({}, {})
            isOpen = False
        End Sub

        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Return Fields(Index)
            End Get
        End Property

        ''' <summary>Writes the rows as a DataTable XML file with its schema (column types, nulls).</summary>
        Public Sub Save(Destination As String, PersistFormat As PersistFormatEnum)
            Dim t As New DataTable("Recordset")
            For c = 0 To names.Count - 1
                Dim i = c
                Dim types = rows.Select(Function(r) r(i)).Where(Function(v) Not TypeOf v Is DBNull).Select(Function(v) v.GetType()).Distinct().ToList()
                Dim column = t.Columns.Add(names(i), If(types.Count = 1, types(0), GetType(String)))
                If column.DataType Is GetType(Date) Then column.DateTimeMode = DataSetDateTime.Unspecified   ' no time-zone shift on reopen
            Next
            For Each r In rows
                t.Rows.Add(r)
            Next
            t.WriteXml(Destination, XmlWriteMode.WriteSchema)
        End Sub

        Friend Function Ordinal(name As String) As Integer
            Return names.FindIndex(Function(x) String.Equals(x, name, StringComparison.OrdinalIgnoreCase))
        End Function

        Friend Function FieldName(i As Integer) As String
            Return names(i)
        End Function

        Friend Function FieldValue(i As Integer) As Object
            If EOF Then Throw New InvalidOperationException("Either BOF or EOF is True, or the current record has been deleted.")
            Return rows(pos)(i)
        End Function

        Friend ReadOnly Property FieldCount As Integer
            Get
                Return names.Count
            End Get
        End Property
    End Class

    Public Class RecordsetClass : Inherits Recordset
    End Class

    Public Class Fields
        Private ReadOnly rs As Recordset

        Friend Sub New(owner As Recordset)
            rs = owner
        End Sub

        ''' <summary>A field by name (case-insensitive) or by position.</summary>
        Default Public ReadOnly Property Item(Index As Object) As Field
            Get
                Dim i = If(TypeOf Index Is String, rs.Ordinal(CStr(Index)), CInt(Index))
                If i < 0 OrElse i >= rs.FieldCount Then Throw New IndexOutOfRangeException("Item cannot be found in the collection corresponding to the requested name or ordinal: " & CStr(Index))
                Return New Field(rs, i)
            End Get
        End Property
    End Class

    Public Class Field
        Private ReadOnly rs As Recordset
        Private ReadOnly i As Integer

        Friend Sub New(owner As Recordset, index As Integer)
            rs = owner
            i = index
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return rs.FieldName(i)
            End Get
        End Property

        Public ReadOnly Property Value As Object
            Get
                Return rs.FieldValue(i)
            End Get
        End Property
    End Class

    ''' <summary>For new SQL: CommandText with ? marks, values appended in order as parameters.</summary>
    Public Class Command
        Public Property ActiveConnection As Connection
        Public Property CommandText As String
        Public ReadOnly Property Parameters As New Parameters

        Public Function CreateParameter(Optional Name As String = "", Optional Type As DataTypeEnum = 0,
                                        Optional Direction As ParameterDirectionEnum = ParameterDirectionEnum.adParamInput,
                                        Optional Size As Integer = 0, Optional Value As Object = Nothing) As Parameter
            Return New Parameter With {.Name = Name, .Type = Type, .Direction = Direction, .Size = Size, .Value = Value}
        End Function

        Public Function Execute() As Recordset
            Dim rs As New Recordset
            rs.Load(ActiveConnection.NewCommand(CommandText, Parameters.List))
            Return rs
        End Function
    End Class

    Public Class Parameters
        Friend ReadOnly List As New List(Of Parameter)

        Public Sub Append(p As Parameter)
            List.Add(p)
        End Sub
    End Class

    Public Class Parameter
        Public Property Name As String
        Public Property Type As DataTypeEnum
        Public Property Direction As ParameterDirectionEnum
        Public Property Size As Integer
        Public Property Value As Object
    End Class

End Namespace
