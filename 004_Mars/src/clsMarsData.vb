Imports System.Windows.Forms
Imports Microsoft.Win32
''' <summary>
''' Reads and writes the repository through the shared global connection gCon. It also opens
''' separate connections by DSN to fill combo boxes with ODBC sources, procedures, tables, columns
''' and sample values.
''' </summary>
Public Class clsMarsData

    Dim sPath As String
    Dim oRs As ADODB.Recordset

    ''' <summary>
    ''' Opens a read-only recordset on gCon, forward-only unless another cursor type is given. On
    ''' any error it writes the message to the console and returns Nothing, so callers must check
    ''' the result before use.
    ''' </summary>
    Public Function _GetData(ByVal sQuery As String, _
    Optional ByVal oLock As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenForwardOnly) As ADODB.Recordset

        '// THIS FUNCTION RETURNS DATA FROM FROM THE MAIN DATABASE
        '// THE CALLING OBJECT IS RESPONSIBLE FOR DISMISSING THE OBJECT AND
        '// SETTING IT TO NOTHING!
        '// REMEMBER!!

        Dim oRs As New ADODB.Recordset

        Try

            oRs.Open(sQuery, gCon, oLock, ADODB.LockTypeEnum.adLockReadOnly)

            Return oRs
        Catch oEx As Exception
            Console.WriteLine(oEx.Message & " " & Err.Number)
            Exit Function
        End Try
    End Function

    Public Function _DisposeRecordset(ByVal oRs As ADODB.Recordset)
        On Error Resume Next

        oRs.Close()
        oRs = Nothing
    End Function

    ''' <summary>
    ''' Executes the statement directly on gCon. On failure it reports through _ErrorHandle and
    ''' returns False, and callers such as CopyAuto use that result to decide whether to continue.
    ''' </summary>
    Public Function _WriteData(ByVal sQuery As String) As Boolean

        Dim oRs As New ADODB.Recordset

        'try and write the supplied SQL query to the database

        Try
            gCon.Execute(sQuery)
            _WriteData = True
        Catch ex As Exception
            _ErrorHandle(Err.Description, Err.Number, "clsMars_Data", 0)
            _WriteData = False
        End Try

    End Function

    ''' <summary>
    ''' Both paths are made by replacing mars.exe inside the executable path, so the
    ''' template and the live database sit beside the executable. The template is copied only when
    ''' no live file exists, which keeps existing data.
    ''' </summary>
    Public Sub _CreateDB()
        'create the database if it does not exist

        If IO.File.Exists(Application.ExecutablePath.Replace("mars.exe", "marslive.dat")) = False Then

            IO.File.Copy(Application.ExecutablePath.Replace("mars.exe", "mars.dat"), _
                Application.ExecutablePath.Replace("mars.exe", "marslive.dat"))

        End If

    End Sub

    ''' <summary>
    ''' Deletes rows keyed by the ID 99999 across the report, task, destination, printer, option and
    ''' dynamic tables, and sets NULL PackID and Dynamic values in ReportAttr to 0. Each statement
    ''' runs even if an earlier one fails.
    ''' </summary>
    Public Sub _CleanDB()
        On Error Resume Next

        Dim oData As New clsMarsData

        With oData
            'delete any temporary reports with the below criteria
            ._WriteData("DELETE FROM ReportAttr WHERE PackID = 99999")
            ._WriteData("DELETE FROM ReportParameter WHERE ReportID = 99999")
            ._WriteData("DELETE FROM Tasks WHERE ScheduleID = 99999")
            ._WriteData("DELETE FROM DestinationAttr WHERE ReportID = 99999")
            ._WriteData("DELETE FROM DestinationAttr WHERE PackID = 99999")
            ._WriteData("DELETE FROM PrinterAttr WHERE ReportID = 99999")
            ._WriteData("DELETE FROM PrinterAttr WHERE PackID = 99999")
            ._WriteData("DELETE FROM ScheduleOptions WHERE ScheduleID = 99999")
            ._WriteData("DELETE FROM DynamicAttr WHERE ReportID = 99999")
            ._WriteData("DELETE FROM DynamicLink WHERE ReportID = 99999")
            ._WriteData("UPDATE ReportAttr SET PackID = 0 WHERE PackID IS NULL")
            ._WriteData("UPDATE ReportAttr SET Dynamic = 0 WHERE Dynamic IS NULL")
            ._WriteData("DELETE FROM PackagedReportAttr WHERE PackID = 99999")

        End With
    End Sub

    ''' <summary>
    ''' Lists the value names under the machine-wide ODBC Data Sources registry key, which are the
    ''' system DSNs. DSNs stored per user are not read here.
    ''' </summary>
    Public Sub _GetDsns(ByVal oCombo As ComboBox)
        '//this sub fills the combo with the names of the dsns
        Dim Ky As Microsoft.Win32.RegistryKey
        Dim DsnName As String

        Ky = Registry.LocalMachine.OpenSubKey("Software\ODBC\ODBC.INI\ODBC Data Sources")

        oCombo.Items.Clear()

        If Ky Is Nothing Then Exit Sub

        For Each DsnName In Ky.GetValueNames

            oCombo.Items.Add(DsnName)

        Next
        Ky.Close()
    End Sub

    ''' <summary>
    ''' Opens a fresh connection on the DSN and lists procedure names through the ADOX catalog. On
    ''' error the combo keeps whatever was added so far, and the error goes to _ErrorHandle.
    ''' </summary>
    Public Sub _GetStoredProcedures(ByVal oCombo As ComboBox, ByVal sDSN As String, _
        Optional ByVal sUserID As String = "", Optional ByVal sPassword As String = "")
        On Error GoTo NoSP
        Dim oCat As New ADOX.Catalog
        Dim oCon As New ADODB.Connection

        oCombo.Items.Clear()

        oCon.Open(sDSN, sUserID, sPassword)
        oCat.ActiveConnection = oCon

        For count As Integer = 0 To oCat.Procedures.Count - 1

            Dim sProcName As String = oCat.Procedures(count).Name

            ' Some providers add a group number after a semicolon, so MyProc;1 is cut to MyProc. A
            ' name that starts with a semicolon (index 0) is left unchanged.
            If sProcName.IndexOf(";") > 0 Then
                sProcName = sProcName.Split(";")(0)
            End If

            oCombo.Items.Add(sProcName)
        Next

        oCon.Close()
        Exit Sub
NoSP:
        _ErrorHandle(Err.Description, Err.Number, "clsMarsData._GetStoredProcedures")
        If oCon.State = ADODB.ObjectStateEnum.adStateOpen Then oCon.Close()
    End Sub

    ''' <summary>
    ''' Only catalog entries of type TABLE are listed, so views and system tables are skipped.
    ''' </summary>
    Public Sub _GetTables(ByVal oCombo As ComboBox, ByVal sDSN As String, _
        Optional ByVal sUserID As String = "", Optional ByVal sPassword As String = "")
        On Error GoTo NoTables
        Dim oCat As New ADOX.Catalog
        Dim oCon As New ADODB.Connection
        Dim oTable As New ADOX.Table
        Dim oColumn As New ADOX.Column
        Dim sTableName As String

        oCombo.Items.Clear()

        oCon.Open(sDSN, sUserID, sPassword)
        oCat.ActiveConnection = oCon

        For Each oTable In oCat.Tables
            If oTable.Type = "TABLE" Then
                ' Names containing a space or a dollar sign, such as Sheet1$, are bracketed for
                ' direct use in SQL. _GetColumns quotes names the same way, so the text chosen
                ' here matches its sTable argument.
                If (InStr(1, oTable.Name, " ") > 0) Or InStr(1, oTable.Name, "$") Then
                    sTableName = "[" & oTable.Name & "]"
                Else
                    sTableName = oTable.Name
                End If

                oCombo.Items.Add(sTableName)
            End If
        Next

        oTable = Nothing
        oColumn = Nothing
        oCat = Nothing
        oCon.Close()
        oCon = Nothing
        Exit Sub
NoTables:
        _ErrorHandle(Err.Description, Err.Number, "clsMarsData_GetTables")
        If oCon.State = ADODB.ObjectStateEnum.adStateOpen Then oCon.Close()
    End Sub

    ''' <summary>
    ''' Scans every table, quotes each name as _GetTables does, and lists the columns of the table
    ''' whose quoted name equals sTable. Each item is a clsMyList pairing the column name with its
    ''' ADOX data type.
    ''' </summary>
    Public Sub _GetColumns(ByVal oCombo As ComboBox, ByVal sDSN As String, ByVal sTable As String, _
        Optional ByVal sUserID As String = "", Optional ByVal sPassword As String = "")
        On Error GoTo NoColumns

        Dim oCat As New ADOX.Catalog
        Dim oCon As New ADODB.Connection
        Dim oTable As New ADOX.Table
        Dim oColumn As New ADOX.Column
        Dim sTableName As String
        Dim sColumnName As String

        oCombo.Items.Clear()

        oCon.Open(sDSN, sUserID, sPassword)
        oCat.ActiveConnection = oCon


        For Each oTable In oCat.Tables

            If InStr(1, oTable.Name, " ") > 0 Or InStr(1, oTable.Name, "$") > 0 Then
                sTableName = "[" & oTable.Name & "]"
            Else
                sTableName = oTable.Name
            End If

            If sTableName = sTable Then

                For Each oColumn In oTable.Columns
                    ' Column names are bracketed only when they contain a space; a dollar sign
                    ' alone leaves them unbracketed.
                    If InStr(1, oColumn.Name, " ") > 0 Then
                        sColumnName = "[" & oColumn.Name & "]"
                    Else
                        sColumnName = oColumn.Name
                    End If

                    oCombo.Items.Add(New clsMyList(sColumnName, oColumn.Type))
                Next
            End If
        Next

        oTable = Nothing
        oColumn = Nothing
        oCat = Nothing
        oCon.Close()
        oCon = Nothing

        Exit Sub
NoColumns:
        _ErrorHandle(Err.Description, Err.Number, "clsMarsData_GetColumns")
        If oCon.State = ADODB.ObjectStateEnum.adStateOpen Then oCon.Close()
        Exit Sub
    End Sub

    ''' <summary>
    ''' Fills the combo with up to 100 distinct values of sCol from sTable. If the connection or
    ''' query fails, the error exits silently, and because the clear comes after the open, the combo
    ''' keeps its old items.
    ''' </summary>
    Public Sub _ReturnDistinctValues(ByVal oCombo As ComboBox, _
    ByVal sDSN As String, ByVal sUserID As String, ByVal sPassword As String, ByVal sCol As String, ByVal sTable As String)
        On Error GoTo eEx
        Dim oCon As New ADODB.Connection
        Dim oRs As New ADODB.Recordset
        Dim sSQL As String

        ' sCol and sTable are inserted as given, so the bracketed names from _GetTables and
        ' _GetColumns fit directly. The source must accept the TOP syntax.
        sSQL = "SELECT DISTINCT TOP 100  " & sCol & " FROM " & sTable

        oCon.Open(sDSN, sUserID, sPassword)
        oRs.Open(sSQL, oCon)

        oCombo.Items.Clear()

        Do While oRs.EOF = False
            oCombo.Items.Add(oRs(0).Value)
            oRs.MoveNext()
        Loop

        _DisposeRecordset(oRs)
        oCon.Close()
        Exit Sub
eEx:
        _DisposeRecordset(oRs)
        If oCon.State = ADODB.ObjectStateEnum.adStateOpen Then oCon.Close()
    End Sub

    ''' <summary>
    ''' Returns the seconds elapsed since a fixed reference date, converted from a Double to a Long
    ''' with round-half-to-even. For example, 100.5 gives 100 and 101.5 gives 102. Two calls that
    ''' read the clock within the same second return the same value.
    ''' </summary>
    Public Function _CreateDataID() As Long
        Dim FirstDate As Date
        Dim SecondDate As Date
        Dim oSpan As TimeSpan

        FirstDate = #2/27/1977#

        SecondDate = FirstDate

        _Delay(1)

        SecondDate = Date.Now
        oSpan = SecondDate.Subtract(FirstDate)

        _CreateDataID = oSpan.TotalSeconds

    End Function

    ''' <summary>
    ''' Any existing file is deleted first, with failures ignored, because Recordset.Save fails when
    ''' the target exists. The recordset is closed after saving, so the caller cannot use it
    ''' afterwards.
    ''' </summary>
    Public Sub _CreateXML(ByRef oRs As ADODB.Recordset, ByVal sPath As String)
        Try
            If IO.File.Exists(sPath) Then IO.File.Delete(sPath)
        Catch : End Try

        Try
            oRs.Save(sPath, ADODB.PersistFormatEnum.adPersistXML)
            oRs.Close()
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, "cmsMarsData._CreateXML")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Opens a file written by _CreateXML as a client-side static recordset with optimistic
    ''' locking, so it can be navigated and edited without a connection. Returns Nothing on failure.
    ''' </summary>
    Public Function _GetXML(ByVal sPath As String) As ADODB.Recordset
        'opens an XML file and returns a RS
        Try
            Dim oRs As New ADODB.Recordset

            oRs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
            oRs.CursorType = ADODB.CursorTypeEnum.adOpenStatic

            oRs.Open(sPath, , , ADODB.LockTypeEnum.adLockOptimistic)

            Return oRs
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, "cldMarsData.GetXML")
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Creates gCon in share-deny-none mode so other connections can open the same database. A
    ''' failure here is swallowed and leaves gCon unopened, so later _GetData and _WriteData calls
    ''' fail.
    ''' </summary>
    Public Sub _OpenMainDataConnection()
        Try
            gCon = New ADODB.Connection

            gCon.Mode = ADODB.ConnectModeEnum.adModeShareDenyNone
            gCon.Open(sCon)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Errors are ignored, for example when gCon was never opened.
    ''' </summary>
    Public Sub _CloseMainDataConnection()
        Try
            gCon.Close()
            gCon = Nothing
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns True when at least one row of sTable has sColumn equal to the escaped value,
    ''' optionally only among rows owned by the current user. Any error, including a Nothing result
    ''' from _GetData, yields False.
    ''' </summary>
    Public Function _IsDuplicate(ByVal sTable As String, ByVal sColumn As String, ByVal sValue As String, ByVal CheckOwner As Boolean) As Boolean
        Try
            Dim sSQL As String = "SELECT " & sColumn & " FROM " & sTable & " WHERE " & sColumn & " = '" & MarsCommon.SQLPrepare(sValue) & "'"

            If CheckOwner = True Then
                sSQL &= " AND Owner ='" & MarsCommon.SQLPrepare(gUser) & "'"
            End If

            Dim oData As ADODB.Recordset = _GetData(sSQL)

            If oData.EOF = False Then
                oData.Close()
                Return True
            Else
                oData.Close()
                Return False
            End If

        Catch
            Return False
        End Try
    End Function
   
End Class
