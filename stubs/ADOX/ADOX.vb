' Stand-in for the ADOX library (ADO Extensions 2.x interop): the catalog of an ODBC data source opened
' through the ADODB stand-in. Tables, columns and procedures come from the driver's ODBC catalog
' functions (SQLTables, SQLColumns, SQLProcedures), as ADOX got them through the OLE DB provider for ODBC.
Imports System.Runtime.InteropServices
Imports System.Text

Namespace ADOX

    ''' <summary>
    ''' Lists an ODBC data source's tables, columns and procedures through the driver's ODBC catalog
    ''' functions, on a fresh ODBC connection opened from the ADODB connection's ODBC string for
    ''' each read, rather than through the active connection itself. Rows makes the native calls and
    ''' gives back rows of text, and Catalog and Table turn those rows into the Table, Column and
    ''' Procedure objects.
    ''' </summary>
    Public Class Catalog
        Private connection As ADODB.Connection
        Private procs As List(Of Procedure)

        ''' <summary>An open ADODB.Connection on an ODBC data source.</summary>
        Public Property ActiveConnection As Object
            Get
                Return connection
            End Get
            Set(value As Object)
                ' Only an ADODB.Connection object is accepted here, so a connection string fails
                ' the cast, unlike ADOX, whose ActiveConnection also takes a connection string.
                connection = CType(value, ADODB.Connection)
                procs = Nothing
            End Set
        End Property

        Private ReadOnly Property Source As String
            Get
                If connection Is Nothing OrElse connection.OdbcString Is Nothing Then Throw New NotSupportedException("ADOX stand-in: the catalog needs an open ODBC connection.")
                Return connection.OdbcString
            End Get
        End Property

        Public ReadOnly Property Tables As List(Of Table)
            Get
                Dim odbc = Source
                ' Each read queries the driver again, and the result is a List indexed only by
                ' position, unlike ADOX's Tables collection, which also takes a table name as its
                ' index.
                Return OdbcCatalog.Rows(odbc, "tables", 4).Select(Function(r) New Table With {.Name = r(2), .Type = r(3), .Source = odbc, .Catalog = r(0), .Schema = r(1)}).ToList()
            End Get
        End Property

        Public ReadOnly Property Procedures As List(Of Procedure)
            Get
                If procs Is Nothing Then procs = OdbcCatalog.Rows(Source, "procedures", 3).Select(Function(r) New Procedure With {.Name = r(2)}).ToList()
                Return procs
            End Get
        End Property
    End Class

    Public Class Table
        Friend Source, Catalog, Schema As String
        Public Property Name As String
        ''' <summary>The driver's table type: "TABLE" for base tables, "VIEW", "SYSTEM TABLE", ...</summary>
        Public Property Type As String

        Public ReadOnly Property Columns As List(Of Column)
            Get
                ' Each Column carries only Name and Type here, unlike ADOX's Column, which has
                ' further properties such as DefinedSize and Attributes.
                Return OdbcCatalog.Rows(Source, "columns", 5, Catalog, Schema, Name).Where(Function(r) r(2) = Name).
                    Select(Function(r) New Column With {.Name = r(3), .Type = AdoType(CInt(r(4)))}).ToList()
            End Get
        End Property

        ''' <summary>The ADO type code of an ODBC SQL type code.</summary>
        Private Shared Function AdoType(sqlType As Integer) As ADODB.DataTypeEnum
            Select Case sqlType
                Case 1 : Return ADODB.DataTypeEnum.adChar
                Case 12 : Return ADODB.DataTypeEnum.adVarChar
                Case -1 : Return ADODB.DataTypeEnum.adLongVarChar
                Case -8 : Return ADODB.DataTypeEnum.adWChar
                Case -9 : Return ADODB.DataTypeEnum.adVarWChar
                Case -10 : Return ADODB.DataTypeEnum.adLongVarWChar
                Case 4 : Return ADODB.DataTypeEnum.adInteger
                Case 5 : Return ADODB.DataTypeEnum.adSmallInt
                Case -6 : Return ADODB.DataTypeEnum.adTinyInt
                Case -5 : Return ADODB.DataTypeEnum.adBigInt
                Case 7 : Return ADODB.DataTypeEnum.adSingle
                Case 6, 8 : Return ADODB.DataTypeEnum.adDouble
                Case 2, 3 : Return ADODB.DataTypeEnum.adNumeric
                Case -7 : Return ADODB.DataTypeEnum.adBoolean
                Case 9, 91 : Return ADODB.DataTypeEnum.adDBDate
                Case 10, 92 : Return ADODB.DataTypeEnum.adDBTime
                Case 11, 93 : Return ADODB.DataTypeEnum.adDBTimeStamp
                Case -2 : Return ADODB.DataTypeEnum.adBinary
                Case -3 : Return ADODB.DataTypeEnum.adVarBinary
                Case -4 : Return ADODB.DataTypeEnum.adLongVarBinary
                Case -11 : Return ADODB.DataTypeEnum.adGUID
                ' Any ODBC type code not listed is reported as adVarWChar in this stub, where ADOX
                ' would report the provider's own type.
                Case Else : Return ADODB.DataTypeEnum.adVarWChar
            End Select
        End Function
    End Class

    Public Class Column
        Public Property Name As String
        ''' <summary>The ADO DataTypeEnum code (adVarChar 200, adInteger 3, ...).</summary>
        Public Property Type As ADODB.DataTypeEnum
    End Class

    Public Class Procedure
        Public Property Name As String
    End Class

    ''' <summary>The ODBC catalog functions, called on a connection of their own (unixODBC, or odbc32 on Windows).</summary>
    Friend Module OdbcCatalog
        <DllImport("odbc32.dll")> Private Function SQLAllocHandle(ByVal type As Short, ByVal input As IntPtr, ByRef output As IntPtr) As Short
        End Function
        <DllImport("odbc32.dll")> Private Function SQLSetEnvAttr(ByVal env As IntPtr, ByVal attribute As Integer, ByVal value As IntPtr, ByVal length As Integer) As Short
        End Function
        <DllImport("odbc32.dll", CharSet:=CharSet.Ansi)> Private Function SQLDriverConnect(ByVal dbc As IntPtr, ByVal window As IntPtr, ByVal inText As String, ByVal inLength As Short,
            ByVal outText As IntPtr, ByVal outMax As Short, ByVal outLength As IntPtr, ByVal completion As UShort) As Short
        End Function
        <DllImport("odbc32.dll", CharSet:=CharSet.Ansi)> Private Function SQLTables(ByVal stmt As IntPtr, ByVal cat As String, ByVal catLength As Short, ByVal schem As String, ByVal schemLength As Short,
            ByVal table As String, ByVal tableLength As Short, ByVal type As String, ByVal typeLength As Short) As Short
        End Function
        <DllImport("odbc32.dll", CharSet:=CharSet.Ansi)> Private Function SQLColumns(ByVal stmt As IntPtr, ByVal cat As String, ByVal catLength As Short, ByVal schem As String, ByVal schemLength As Short,
            ByVal table As String, ByVal tableLength As Short, ByVal column As String, ByVal columnLength As Short) As Short
        End Function
        <DllImport("odbc32.dll", CharSet:=CharSet.Ansi)> Private Function SQLProcedures(ByVal stmt As IntPtr, ByVal cat As String, ByVal catLength As Short, ByVal schem As String, ByVal schemLength As Short,
            ByVal proc As String, ByVal procLength As Short) As Short
        End Function
        <DllImport("odbc32.dll")> Private Function SQLFetch(ByVal stmt As IntPtr) As Short
        End Function
        <DllImport("odbc32.dll")> Private Function SQLGetData(ByVal stmt As IntPtr, ByVal column As UShort, ByVal targetType As Short, ByVal buffer As Byte(), ByVal bufferLength As IntPtr, ByRef indicator As IntPtr) As Short
        End Function
        <DllImport("odbc32.dll")> Private Function SQLGetDiagRec(ByVal type As Short, ByVal handle As IntPtr, ByVal record As Short, ByVal state As Byte(), ByRef nativeError As Integer,
            ByVal message As Byte(), ByVal messageMax As Short, ByRef messageLength As Short) As Short
        End Function
        <DllImport("odbc32.dll")> Private Function SQLDisconnect(ByVal dbc As IntPtr) As Short
        End Function
        <DllImport("odbc32.dll")> Private Function SQLFreeHandle(ByVal type As Short, ByVal handle As IntPtr) As Short
        End Function

        Private Const SQL_NTS As Short = -3, SQL_C_CHAR As Short = 1, ENV As Short = 1, DBC As Short = 2, STMT As Short = 3

        ''' <summary>The first count columns (as text, Nothing for NULL) of every row of one catalog call.</summary>
        Friend Function Rows(connect As String, kind As String, count As Integer, Optional cat As String = Nothing, Optional schem As String = Nothing, Optional table As String = Nothing) As List(Of String())
            Dim henv, hdbc, hstmt As IntPtr, result As New List(Of String())
            SQLAllocHandle(ENV, IntPtr.Zero, henv)
            SQLSetEnvAttr(henv, 200, New IntPtr(3), 0)   ' SQL_ATTR_ODBC_VERSION = SQL_OV_ODBC3
            SQLAllocHandle(DBC, henv, hdbc)
            Try
                Check(SQLDriverConnect(hdbc, IntPtr.Zero, connect, SQL_NTS, IntPtr.Zero, 0, IntPtr.Zero, 0), DBC, hdbc)
                SQLAllocHandle(STMT, hdbc, hstmt)
                Select Case kind
                    Case "tables" : Check(SQLTables(hstmt, Nothing, 0, Nothing, 0, Nothing, 0, Nothing, 0), STMT, hstmt)
                    Case "procedures" : Check(SQLProcedures(hstmt, Nothing, 0, Nothing, 0, Nothing, 0), STMT, hstmt)
                    Case "columns" : Check(SQLColumns(hstmt, cat, Length(cat), schem, Length(schem), table, Length(table), Nothing, 0), STMT, hstmt)
                End Select
                Dim buffer(4095) As Byte, indicator As IntPtr
                Do
                    Dim rc = SQLFetch(hstmt)
                    If rc = 100 Then Exit Do   ' SQL_NO_DATA
                    Check(rc, STMT, hstmt)
                    Dim row(count - 1) As String
                    For c = 1 To count
                        Check(SQLGetData(hstmt, CUShort(c), SQL_C_CHAR, buffer, New IntPtr(buffer.Length), indicator), STMT, hstmt)
                        If indicator.ToInt64() >= 0 Then row(c - 1) = Encoding.UTF8.GetString(buffer, 0, Array.IndexOf(buffer, CByte(0)))
                    Next
                    result.Add(row)
                Loop
            Finally
                If hstmt <> IntPtr.Zero Then SQLFreeHandle(STMT, hstmt)
                SQLDisconnect(hdbc)
                SQLFreeHandle(DBC, hdbc)
                SQLFreeHandle(ENV, henv)
            End Try
            Return result
        End Function

        Private Function Length(text As String) As Short
            Return If(text Is Nothing, 0S, SQL_NTS)
        End Function

        Private Sub Check(rc As Short, type As Short, handle As IntPtr)
            If rc = 0 OrElse rc = 1 Then Return
            Dim state(5) As Byte, message(1023) As Byte, native As Integer, length As Short
            SQLGetDiagRec(type, handle, 1, state, native, message, CShort(message.Length), length)
            Throw New InvalidOperationException("ODBC: " & Encoding.UTF8.GetString(message, 0, Math.Max(0, Math.Min(length, message.Length - 1))))
        End Sub
    End Module

End Namespace
