Public Class frmRptOptions
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Used by HTMLOptions for the read, the delete and the insert.
    ''' </summary>
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Only cmdCancel sets this, so closing through cmdOK leaves it False and HTMLOptions goes on
    ''' to save.
    ''' </summary>
    Dim UserCancel As Boolean = False

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim nResult As DialogResult

        nResult = ofd.ShowDialog

        ' Leaves txtWatermark unchanged when no file name is set.
        If ofd.FileName.Length = 0 Then Exit Sub

        Me.txtWatermark.Text = ofd.FileName
    End Sub

    Private Sub frmRptOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Loads the saved merge flag for destination nID and shows the form modally. Unless Cancel was
    ''' clicked, it then deletes that destination's rows and inserts one new row.
    ''' </summary>
    Public Sub HTMLOptions(ByVal nID As Integer)
        Dim sSQL As String
        Dim rs As ADODB.Recordset
        Dim Cols As String
        Dim Values As String

        sSQL = "SELECT * FROM ReportOptions WHERE DestinationID =" & nID

        rs = oData._GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' If htmlmerge is missing or won't convert, the error is swallowed and chkMerge keeps its
        ' unchecked designer default.
        Try
            If rs.EOF = False Then
                Me.chkMerge.Checked = Convert.ToBoolean(rs("htmlmerge").Value)
            End If
        Catch ex As Exception

        Finally
            If rs IsNot Nothing Then rs.Close()
        End Try

        ' Blocks until cmdOK or cmdCancel closes the form.
        Me.ShowDialog()

        If Me.UserCancel = True Then Exit Sub

        sSQL = "DELETE FROM ReportOptions WHERE DestinationID =" & nID

        oData._WriteData(sSQL)

        Cols = "OptionID,HTMLMerge,DestinationID"
        ' The checkbox becomes 1 or 0, so a checked box with nID 12 ends in ",1,12".
        Values = oData._CreateDataID & "," & Convert.ToInt32(chkMerge.Checked) & "," & nID

        sSQL = "INSERT INTO ReportOptions (" & Cols & ") VALUES (" & Values & ")"

        oData._WriteData(sSQL)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.UserCancel = True
        Me.Close()
    End Sub
End Class
