' Stand-in for the DAO library (Microsoft DAO 3.6 interop): Database, Containers/Documents and QueryDefs/Parameters over SQLite.
'
' File format. An "Access database" (.mdb) is here an SQLite file standing for it. Besides its data
' tables it holds two tables that this stand-in (and the Access stand-in) define:
'   MSysReports(Name TEXT, RecordSource TEXT)  one row per report; RecordSource is a table name,
'                                              a saved query name or an SQL SELECT, as in Access.
'   MSysQueries(Name TEXT, SQL TEXT)           one row per saved query. The SQL is Jet style and may
'                                              start with a PARAMETERS clause, which gives the
'                                              query's Parameters, e.g.
'                                              PARAMETERS [Start Date] DateTime, Region Text(255);
'                                              SELECT * FROM Sales WHERE SaleDate >= [Start Date] AND Area = Region
' Names are compared without regard to case, as Jet does.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace DAO

    Public Class Database
        Private ReadOnly _path As String

        Friend Sub New(path As String)
            Using Connect(path) : End Using
            _path = path
        End Sub

        ''' <summary>Opens an existing SQLite file; the program's paths use backslashes, which native SQLite does not map.</summary>
        Friend Shared Function Connect(path As String) As SqliteConnection
            If Not File.Exists(path) Then Throw New FileNotFoundException("Could not find file '" & path & "'.", path)
            Dim con As New SqliteConnection("Data Source=" & NativePath(path))
            con.Open()
            Return con
        End Function

        Friend Shared Function NativePath(path As String) As String
            Return If(IO.Path.DirectorySeparatorChar = "/"c, path.Replace("\"c, "/"c), path)
        End Function

        Friend Function Scalar(sql As String, ParamArray values() As Object) As Object
            Using con = Connect(_path), cmd = con.CreateCommand()
                cmd.CommandText = sql
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Function

        ''' <summary>Each call opens and closes its own connection, so nothing is held open to release here.</summary>
        Public Sub Close()
        End Sub

        ''' <summary>Only the "reports" container is used: its documents are the rows of MSysReports.</summary>
        Public ReadOnly Property Containers(Name As String) As Container
            Get
                If Not String.Equals(Name, "reports", StringComparison.OrdinalIgnoreCase) Then Throw New ArgumentException("Item not found in this collection.")
                Dim c As New Container
                Using con = Connect(_path), cmd = con.CreateCommand()
                    cmd.CommandText = "SELECT Name FROM MSysReports ORDER BY Name"
                    Using r = cmd.ExecuteReader()
                        While r.Read()
                            c.Documents.Add(New Document(r.GetString(0)))
                        End While
                    End Using
                End Using
                Return c
            End Get
        End Property

        Public ReadOnly Property QueryDefs As QueryDefs
            Get
                Return New QueryDefs(Me)
            End Get
        End Property
    End Class

    Public Class Container
        Public ReadOnly Property Documents As New List(Of Document)
    End Class

    Public Class Document
        Public ReadOnly Property Name As String

        Friend Sub New(name As String)
            Me.Name = name
        End Sub
    End Class

    Public Class QueryDefs
        Private ReadOnly _db As Database

        Friend Sub New(db As Database)
            _db = db
        End Sub

        Default Public ReadOnly Property Item(Name As String) As QueryDef
            Get
                If _db.Scalar("SELECT COUNT(*) FROM MSysQueries WHERE Name = @p0 COLLATE NOCASE", Name) = 0 Then
                    Throw New ArgumentException("Item not found in this collection.")
                End If
                Return New QueryDef(_db, Name)
            End Get
        End Property
    End Class

    Public Class QueryDef
        Private ReadOnly _db As Database
        Private ReadOnly _name As String

        Friend Sub New(db As Database, name As String)
            _db = db
            _name = name
        End Sub

        ''' <summary>The saved SQL, read from and written straight to MSysQueries (DAO saves a QueryDef's SQL at once).</summary>
        Public Property SQL As String
            Get
                Return CStr(_db.Scalar("SELECT SQL FROM MSysQueries WHERE Name = @p0 COLLATE NOCASE", _name))
            End Get
            Set(value As String)
                _db.Scalar("UPDATE MSysQueries SET SQL = @p1 WHERE Name = @p0 COLLATE NOCASE", _name, value)
            End Set
        End Property

        ''' <summary>The parameters declared by the SQL's PARAMETERS clause, in order.</summary>
        Public ReadOnly Property Parameters As Parameters
            Get
                Dim p As New Parameters
                Dim m = Regex.Match(SQL, "^\s*PARAMETERS\s+((?:\[[^\]]*\]|[^;])*);", RegexOptions.IgnoreCase)
                If m.Success Then
                    For Each d As Match In Regex.Matches(m.Groups(1).Value, "(\[[^\]]*\]|[^\s,\[]+)\s+(\w+)\s*(?:\([^)]*\))?")
                        Dim t As Short = 0
                        p.List.Add(New Parameter(d.Groups(1).Value, If(JetTypes.TryGetValue(d.Groups(2).Value, t), t, CShort(DataTypeEnum.dbText))))
                    Next
                End If
                Return p
            End Get
        End Property

        ' Jet SQL type names of a PARAMETERS clause and their DAO type values.
        Private Shared ReadOnly JetTypes As New Dictionary(Of String, Short)(StringComparer.OrdinalIgnoreCase) From {
            {"Bit", 1}, {"YesNo", 1}, {"Logical", 1}, {"Byte", 2}, {"Short", 3}, {"SmallInt", 3},
            {"Long", 4}, {"Integer", 4}, {"Int", 4}, {"Currency", 5}, {"Money", 5},
            {"Single", 6}, {"IEEESingle", 6}, {"Real", 6}, {"Double", 7}, {"IEEEDouble", 7}, {"Float", 7},
            {"DateTime", 8}, {"Date", 8}, {"Time", 8}, {"Binary", 9}, {"Text", 10}, {"Char", 10}, {"VarChar", 10},
            {"LongBinary", 11}, {"OLEObject", 11}, {"Memo", 12}, {"LongText", 12}, {"Guid", 15},
            {"Decimal", 20}, {"Numeric", 20}}
    End Class

    Public Class Parameters
        Friend ReadOnly List As New List(Of Parameter)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(Index As Integer) As Parameter
            Get
                Return List(Index)
            End Get
        End Property
    End Class

    Public Class Parameter
        ''' <summary>The name as declared, brackets included.</summary>
        Public ReadOnly Property Name As String
        ''' <summary>A DataTypeEnum value (DAO's Parameter.Type is an Integer of that enum).</summary>
        Public ReadOnly Property Type As Short

        Friend Sub New(name As String, type As Short)
            Me.Name = name
            Me.Type = type
        End Sub
    End Class

End Namespace
