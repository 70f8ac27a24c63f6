' Shared helpers for the desktop application: SQL quote escaping, delimiter and path splitting, a
' keyed XOR text transform, whole-file text reads and writes, running a hidden shell command,
' merging HTML pages from a folder, edition checks and parameterised repository statements. Path
' handling is layered: ExtractFileName counts separators with FindOccurence, then picks the last
' piece with GetDelimitedWord, and GetDirectory strips that piece. MergeHTMLFiles reads through
' ReadTextFromFile and writes through SaveTextToFile. Several routines use module-level state
' (oWindow, oMain, gnEdition, nMax, gCon) that must be set before they are called.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Module MarsCommon
	Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer
	Private Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As Integer
	Private Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer
    Private Const SYNCHRONIZE As Integer = &H100000
    Private Const WAIT_INFINITE As Long = -1




    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. O'Brien
    ''' becomes O''Brien; a Nothing input falls through the error handler and returns Nothing.
    ''' </summary>
    Public Function SQLPrepare(ByVal sIn As String) As String
        On Error Resume Next

        Return sIn.Replace("'", "''")

    End Function

    ''' <summary>
    ''' lngIndex is 1-based, e.g. ("a\b\c", 3, "\") gives "c"; an index past the last piece, zero,
    ''' or a failed split lands in ErrorHandler and gives "".
    ''' </summary>
    Public Function GetDelimitedWord(ByVal strIn As String, _
    ByVal lngIndex As Long, _
    ByVal chrDelimit As String) As String
        On Error GoTo ErrorHandler

        Dim arrBits

        arrBits = strIn.Split(chrDelimit)

        GetDelimitedWord = arrBits(lngIndex - 1)

        Exit Function

ErrorHandler:

        GetDelimitedWord = ""
    End Function

    ''' <summary>
    ''' Keeps everything before the file name, including the trailing separator, e.g. "C:\x\y.txt"
    ''' gives "C:\x\"; slashes are only swapped inside ExtractFileName, so the lengths still match
    ''' the original string.
    ''' </summary>
    Public Function GetDirectory(ByVal sIn As String) As String
        On Error Resume Next

        Dim sWap As String = ExtractFileName(sIn)

        Return sIn.Substring(0, sIn.Length - sWap.Length)
    End Function

    ''' <summary>
    ''' Every loop assigns the same application-wide Cursor.Current, so the per-form loops end with
    ''' the same cursor as the first assignment.
    ''' </summary>
    Public Sub AppStatus(ByVal Busy As Boolean)
        On Error Resume Next

        Dim cur As System.Windows.Forms.Cursor
        Dim de As System.Windows.Forms.Form

        If Busy = True Then
            cur = System.Windows.Forms.Cursors.WaitCursor
            System.Windows.Forms.Cursor.Current = cur

            For Each de In oWindow
                cur = System.Windows.Forms.Cursors.WaitCursor
                System.Windows.Forms.Cursor.Current = cur
            Next

            For Each de In oMain.MdiChildren
                cur = System.Windows.Forms.Cursors.WaitCursor
                System.Windows.Forms.Cursor.Current = cur
            Next
        Else
            cur = System.Windows.Forms.Cursors.Default
            System.Windows.Forms.Cursor.Current = cur

            For Each de In oWindow
                cur = System.Windows.Forms.Cursors.Default
                System.Windows.Forms.Cursor.Current = cur
            Next

            For Each de In oMain.MdiChildren
                cur = System.Windows.Forms.Cursors.Default
                System.Windows.Forms.Cursor.Current = cur
            Next
        End If

    End Sub

    ''' <summary>
    ''' Concatenating with "" turns Nothing or DBNull into an empty string and any other value into
    ''' its text.
    ''' </summary>
    Public Function RemoveNull(ByVal sIn) As Object
        Return sIn & ""
    End Function

    ''' <summary>
    ''' Counts delimiters as the upper bound of the split pieces, e.g. "a\b\c" with "\" gives 2; any
    ''' exception, such as a Nothing input, gives 0.
    ''' </summary>
    Public Function FindOccurence(ByVal strIn As String, _
    ByVal Delimiter As String) As Integer
        Try
            Dim Item

            Item = strIn.Split(Delimiter)

            FindOccurence = UBound(Item)
        Catch
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Key is the sum of each watch-word character code divided by 20, then rounded to a whole
    ''' number for the Xor; e.g. "AB" gives 3.25 + 3.3 = 6.55, so every character code is XORed with
    ''' 7. Encrypt does exactly the same steps, so either function undoes the other with the same
    ''' watch word.
    ''' </summary>
    Public Function Decrypt(ByVal EncText, ByVal WatchWord)
        'Input:  Encrypted String and Matching Watch Word (same as used in Encryption)
        'Output: Decrypted clear text of the Encrypted String

        Dim i As Object, Dec As Object, Key As Object, ct As Object
        For i = 1 To Len(WatchWord)
            Key = Key + (Asc(Mid$(WatchWord, i)) / 20)
        Next i

        For i = 1 To Len(EncText)
            ct = Mid$(EncText, i, 1)
            Dec = Dec & Chr(Asc(ct) Xor Key)
        Next i


        Decrypt = Dec
    End Function

    ''' <summary>
    ''' Normalises "/" to "\", then takes the piece after the last separator, e.g. "dir/sub/f.txt"
    ''' has 2 separators, so piece 3, "f.txt"; a path ending in a separator gives "".
    ''' </summary>
    Public Function ExtractFileName(ByVal FilePath) As String
        Dim wildcard As Integer
        Dim fileNamePart As String


        FilePath = Replace(FilePath, "/", "\")
        wildcard = FindOccurence(FilePath, "\") + 1

        fileNamePart = GetDelimitedWord(FilePath, wildcard, "\")

        Return fileNamePart
    End Function

    ''' <summary>
    ''' Fixed 24-hour format, e.g. 2:05:09 PM becomes 14:05:09.
    ''' </summary>
    Public Function ConTime(ByVal iTime As Date) As String
        Return iTime.ToString("HH:mm:ss")
    End Function

    ''' <summary>
    ''' Year-month-day order with zero padding, so the text sorts the same way as the dates.
    ''' </summary>
    Public Function ConDate(ByVal iDate As Date) As String
        On Error Resume Next

        Return iDate.ToString("yyyy-MM-dd")
    End Function

    Public Function Encrypt(ByVal PlainText, ByVal WatchWord)
        'Input:  Clear text String  to be encrypted and given Watch Word as reference
        'Output: Encrypted String

        Dim i As Object, Enc As Object, Key As Object, p As Object
        For i = 1 To Len(WatchWord)
            Key = Key + (Asc(Mid$(WatchWord, i)) / 20)
        Next i

        For i = 1 To Len(PlainText)
            p = Mid$(PlainText, i, 1)
            Enc = Enc & Chr(Asc(p) Xor Key)
        Next i

        Encrypt = Enc
    End Function

    ''' <summary>
    ''' With Resume Next, a missing or unreadable file makes each following step fail, and sData
    ''' stays Nothing, which is returned.
    ''' </summary>
    Public Function ReadTextFromFile(ByVal sPath As String) As String
        On Error Resume Next

        Dim oRead As IO.StreamReader
        Dim sData As String

        oRead = IO.File.OpenText(sPath)

        sData = oRead.ReadToEnd

        oRead.Close()

        Return sData

    End Function

    ''' <summary>
    ''' Append mode reads the old text and rewrites the whole file with a newline between old and
    ''' new; otherwise any existing file is deleted first. Returns True only when the write and
    ''' close both complete.
    ''' </summary>
    Public Function SaveTextToFile(ByVal strData As String, _
    ByVal FullPath As String, _
    Optional ByVal ErrInfo As String = "", _
    Optional ByVal Append As Boolean = False) As Boolean
        Dim sAns As Boolean = False
        Dim oWrite As IO.StreamWriter


        Try
            If Append = True Then
                If IO.File.Exists(FullPath) = True Then
                    Dim sTemp As String

                    sTemp = IO.File.ReadAllText(FullPath)

                    oWrite = New IO.StreamWriter(FullPath)

                    strData = sTemp & Environment.NewLine & strData
                Else
                    oWrite = New IO.StreamWriter(FullPath)
                End If

                oWrite.Write(strData)
            Else
                If IO.File.Exists(FullPath) = True Then IO.File.Delete(FullPath)

                oWrite = New IO.StreamWriter(FullPath)

                oWrite.Write(strData)
            End If

            oWrite.Close()

            sAns = True

        Catch ex As Exception
            ErrInfo = ex.Message
        End Try

        Return sAns
    End Function

    Public Function SuperShell(ByVal sCmd As String)

        On Error Resume Next

        Dim lProcID As Long
        Dim lhProcess As Long
        Dim dwDesiredAccess As Long
        Dim bInheritHandle As Long

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        ' Shell itself waits for the command to end: kernel32's wait below is missing under Mono.
        lProcID = Shell(sCmd, AppWinStyle.Hide, True)

        ' WaitForSingleObject needs a handle opened with SYNCHRONIZE access, and -1 as the timeout
        ' means wait with no limit.
        dwDesiredAccess = SYNCHRONIZE
        bInheritHandle = -1


        lhProcess = OpenProcess(dwDesiredAccess, bInheritHandle, lProcID)
        WaitForSingleObject(lhProcess, WAIT_INFINITE)
        CloseHandle(lhProcess)


        Windows.Forms.Cursor.Current = Cursors.Default

    End Function

    ''' <summary>
    ''' For each file, keeps only the text before the opening "&lt;" of the tag holding the "first"
    ''' link, e.g. "&lt;b&gt;A&lt;/b&gt;&lt;a href=p&gt;First&lt;/a&gt; &lt;" keeps
    ''' "&lt;b&gt;A&lt;/b&gt;"; files without the marker are skipped. ToLower keeps the length, so
    ''' the index found applies to the original text.
    ''' </summary>
    Public Function MergeHTMLFiles(ByVal sPath As String)
        Dim oData As clsMarsData = New clsMarsData
        Dim sData As String
        Dim sFileData As String
        Dim I As Integer

        'get each html file in the directory and loop thru them
        For Each s As String In IO.Directory.GetFiles(sPath)
            sFileData = ReadTextFromFile(s)

            'get the position of the subject line from the current file
            I = sFileData.ToLower.IndexOf(">first</a> <", 0)

            If I < 0 Then Continue For

            'take everything from the beginning to the subject line
            sFileData = sFileData.Substring(0, I)

            'trim back to the last < to get the opening statements 
            I = sFileData.Length

            Do While I > 0
                I -= 1

                If sFileData.Substring(I, 1) = "<" Then Exit Do
            Loop

            sFileData = sFileData.Substring(0, I)

            'merge to the HTML data
            sData &= sFileData
        Next

        'Save the html data to a merge file in that directory
        sPath &= oData._CreateDataID & ".html"

        SaveTextToFile(sData, sPath, , False)

        Return sPath
    End Function

    ''' <summary>
    ''' Editions at or above GOLD are unlimited; others are blocked once active (Status = 1)
    ''' schedules reach nMax, and any failure reading the count allows the schedule.
    ''' </summary>
    Function _CheckScheduleCount() As Boolean
        Dim oData As clsMarsData = New clsMarsData

        If gnEdition >= gEdition.GOLD Then Return True

        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim nCount As Integer

        SQL = "SELECT COUNT(*) FROM ScheduleAttr WHERE Status =1"

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            nCount = oRs(0).Value

            If nCount >= nMax Then
                MessageBox.Show("You have now reached the maximum number of schedules allowed in a " & _
                gsEdition & " edition.", Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Return False
            Else
                Return True
            End If
        Catch
            Return True
        End Try
    End Function
    ''' <summary>
    ''' Names the required edition in the prompt and opens the purchase page only when the user
    ''' answers Yes.
    ''' </summary>
    Sub _NeedUpgrade(ByVal oEdition As gEdition)
        Dim ans As DialogResult

        ans = MessageBox.Show("The feature you are trying to access is not available in this edition of MARS. " & _
        "You need to upgrade to " & oEdition.ToString & " Edition. Would you like to view your upgrade options now?", _
        Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)


        If ans = Windows.Forms.DialogResult.Yes Then
            Process.Start("xdg-open", "http://www.vendor.example/purchase_mars.htm")
        End If
    End Sub

    Function _GetLineNumber(ByVal sIn As String) As Integer

        Try
            Dim nLen As Integer

            With sIn
                nLen = .LastIndexOf(":line") + 5

                Dim nLine As Integer = CInt(.Substring(nLen))

                Return nLine
            End With
        Catch : Return 0
        End Try

    End Function

    ''' <summary>
    ''' Runs one statement on the repository with the values bound to its ? marks in order; an
    ''' error is logged and gives Nothing, as _GetData does.
    ''' </summary>
    Public Function Execute(ByVal sSQL As String, ByVal ParamArray oVals() As Object) As ADODB.Recordset
        Dim cmd As New ADODB.Command

        cmd.ActiveConnection = gCon
        cmd.CommandText = sSQL

        For Each oVal As Object In oVals
            ' Only the value is passed, so each parameter's other properties stay at their
            ' defaults; values must be given in the same order as the ? marks.
            cmd.Parameters.Append(cmd.CreateParameter(, , , , oVal))
        Next

        Try
            Return cmd.Execute()
        Catch ex As Exception
            ' Logs with line number 0 because no stack position is parsed here.
            _ErrorHandle(ex.Message, Err.Number, "MarsCommon.Execute", 0)
            Return Nothing
        End Try
    End Function
End Module
