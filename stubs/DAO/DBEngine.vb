' Stand-in for the DAO library (Microsoft DAO 3.6 interop): DBEngine, which opens and compacts SQLite files standing for Jet databases.
Imports System.IO
Imports Mono.Data.Sqlite

Namespace DAO

    ''' <summary>DAO field and parameter types, with DAO's own values (they are stored in ReportParameter.ParType).</summary>
    Public Enum DataTypeEnum
        dbInteger = 3
        dbLong = 4
        dbCurrency = 5
        dbDouble = 7
        dbDate = 8
        dbBinary = 9
        dbText = 10
        dbLongBinary = 11
        dbMemo = 12
        dbBigInt = 16
        dbChar = 18
        dbNumeric = 19
        dbDecimal = 20
        dbFloat = 21
        dbTime = 22
        dbTimeStamp = 23
    End Enum

    Public Class DBEngine

        ''' <summary>Writes a compacted copy of SrcName to DstName (SQLite VACUUM INTO). Like DAO, it fails if DstName exists.</summary>
        Public Sub CompactDatabase(SrcName As String, DstName As String)
            If File.Exists(DstName) Then Throw New IOException("Database '" & DstName & "' already exists.")
            Using con = Database.Connect(SrcName), cmd = con.CreateCommand()
                cmd.CommandText = "VACUUM INTO @dst"
                cmd.Parameters.AddWithValue("@dst", Database.NativePath(DstName))
                cmd.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>Opens the file. SQLite has no database password, so the ";PWD=" connect string is not checked.</summary>
        Public Function OpenDatabase(Name As String, Options As Boolean, [ReadOnly] As Boolean, Connect As String) As Database
            Return New Database(Name)
        End Function
    End Class

End Namespace
