Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Public Class clsMarsDynamic
    Dim oData As New clsMarsData

    ''' <summary>
    ''' Replaces every &lt;[x]name&gt; placeholder in sIn with the matching field from the first
    ''' row that the report's link query returns for key value sValue. sIn comes back unchanged
    ''' when the report has no DynamicLink row or the query returns no rows.
    ''' </summary>
    Public Function _CreateDynamicString(ByVal sIn As String, ByVal nID As Integer, ByVal sKey As String, ByVal sValue As String)
        Dim oRs As New ADODB.Recordset
        Dim oCon As New ADODB.Connection
        Dim sSQL As String
        Dim v, sLinkSQL, sConString, vIndex As String
        Dim ColVal(), ColCount As Int32
        Dim Left As Int32
        Dim Right As Int32
        Dim oData As ADODB.Recordset


        ' The report's link settings are read from DynamicLink: the link SQL, key column and
        ' connection string. Only the first row found for the report ID is used.
        sSQL = "SELECT * FROM DynamicLink WHERE ReportID = " & nID

        ' The local recordset oData shadows the class field of the same name, so the data
        ' helper is reached through Me.oData.
        oData = Me.oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ColCount = 0

        If oData Is Nothing = False Then

            If oData.EOF = False Then
                sLinkSQL = oData.Fields("linksql").Value
                sConString = oData.Fields("constring").Value

                ' A key that Int32.Parse accepts goes into the SQL bare, so 42 stays 42. Any
                ' other key is quoted with single quotes doubled, so O'Neil becomes 'O''Neil'.
                Try
                    Int32.Parse(sValue)
                Catch
                    sValue = "'" & Replace(sValue, "'", "''") & "'"
                End Try

                '//assemble the link sql
                '//does the sql have a Where clause
                If Not Regex.IsMatch(sLinkSQL, "\bwhere\b", RegexOptions.IgnoreCase) Then
                    ' The test is a case-insensitive whole-word search for "where". When it
                    ' finds none the key filter starts a new WHERE clause, otherwise the
                    ' filter is ANDed onto the existing conditions.
                    sLinkSQL &= " WHERE " & oData.Fields("keycolumn").Value & " = " & sValue
                Else
                    sLinkSQL &= " AND " & oData.Fields("keycolumn").Value & " = " & sValue
                End If

                '//alter the link sql so that we can guarantee that it runs and will have fields we need to query
                Left = Regex.Match(sLinkSQL, "\bfrom\b", RegexOptions.IgnoreCase).Index
                ' Everything before the first "from" is replaced by SELECT *, so placeholders
                ' can name any column of the linked source whatever the stored select list
                ' was. For example, "SELECT Name FROM Cust WHERE Id = 5" becomes "SELECT *
                ' FROM Cust WHERE Id = 5".
                sLinkSQL = sLinkSQL.Substring(Left, sLinkSQL.Length - Left)
                sLinkSQL = "SELECT * " & sLinkSQL
                Dim sServer, sUserID, sPassword As String
                ' The connection string is split on "|" into server, user ID and password, in
                ' that order.
                sServer = sConString.Split("|")(0)
                sUserID = sConString.Split("|")(1)
                sPassword = sConString.Split("|")(2)

                oCon.Open(sServer, sUserID, sPassword)
                Try
                oRs.Open(sLinkSQL, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                ' Only the first returned row supplies placeholder values.
                If oRs.EOF = False Then
                    While sIn.IndexOf("<[x]") > -1

                        Left = sIn.IndexOf("<[x]")
                        ' Right points one past the first ">" after the token start. For
                        ' example, Left 10 with ">" at 23 gives Right 24, so v is the whole
                        ' 14-character token.
                        Right = sIn.IndexOf(">", Left) + 1
                        If Right = 0 Then Exit While

                        v = sIn.Substring(Left, Right - Left)

                        vIndex = v.Replace("<[x]", String.Empty).Replace(">", String.Empty)

                        Dim vCol, vTable As String

                        ' A dotted name such as "Cust.Name" splits into table Cust and column
                        ' Name, and only those first two parts are used.
                        If vIndex.IndexOf(".") > -1 Then
                            vTable = vIndex.Split(".")(0)
                            vCol = vIndex.Split(".")(1)
                        Else
                            vCol = vIndex
                        End If

                        ' The bare column name is tried first. If the recordset has no such
                        ' field, the full table.column name of a dotted name is tried instead;
                        ' a bare name the recordset lacks fails with the field's own error.
                        Try

                            sIn = sIn.Replace(v, oRs.Fields(vCol).Value)
                        Catch When vIndex.IndexOf(".") > -1
                            If vTable.Length > 0 Then
                                sIn = sIn.Replace(v, oRs.Fields(vTable & "." & vCol).Value)
                            End If
                        End Try
                    End While
                End If

                Finally
                    If oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
                    oCon.Close()
                End Try

            End If
            oData.Close()
        End If

        Return sIn
    End Function

    ''' <summary>
    ''' Runs the same key-filtered link query as _CreateDynamicString but keeps the stored
    ''' select list. It returns the first column of every row as a string array.
    ''' </summary>
    Public Function _GetDynamicData(ByVal nID As String, ByVal sKey As String, ByVal sValue As String) As String()
        Dim oRs As New ADODB.Recordset
        Dim oCon As New ADODB.Connection
        Dim sSQL As String
        Dim v, sLinkSQL, sConString As String
        Dim ColVal() As String
        Dim ColCount As Int32
        Dim Left As Int32
        Dim Right As Int32
        Dim oData As ADODB.Recordset

        sSQL = "SELECT * FROM DynamicLink WHERE ReportID = " & nID

        oData = Me.oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ColCount = 0

        If oData Is Nothing = False Then

            If oData.EOF = False Then
                sLinkSQL = oData.Fields("linksql").Value
                sConString = oData.Fields("constring").Value

                Try
                    Int32.Parse(sValue)
                Catch
                    sValue = "'" & Replace(sValue, "'", "''") & "'"
                End Try

                '//assemble the link sql
                '//does the sql have a Where clause
                If Not Regex.IsMatch(sLinkSQL, "\bwhere\b", RegexOptions.IgnoreCase) Then
                    sLinkSQL &= " WHERE " & oData.Fields("keycolumn").Value & " = " & sValue
                Else
                    sLinkSQL &= " AND " & oData.Fields("keycolumn").Value & " = " & sValue
                End If

                '//Open connection and execute the link sql
                oCon.Open(sConString.Split("|")(0), sConString.Split("|")(1), sConString.Split("|")(2))
                Try
                ' The connection details come from the same pipe-delimited
                ' server|user|password split used by _CreateDynamicString.
                oRs.Open(sLinkSQL, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, _
                    ADODB.LockTypeEnum.adLockReadOnly)

                While oRs.EOF = False
                    ' The array grows by one slot per row with ReDim Preserve, so after n rows
                    ' ColVal holds indexes 0 to n-1.
                    ReDim Preserve ColVal(ColCount)
                    ColVal(ColCount) = oRs.Fields(0).Value
                    oRs.MoveNext()
                    ColCount += 1
                End While

                Finally
                    If oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
                    oCon.Close()
                End Try
            End If
            oData.Close()
        End If

        ' ColVal is still Nothing here when there is no link row or the query returns no rows.
        Return ColVal
    End Function


End Class
