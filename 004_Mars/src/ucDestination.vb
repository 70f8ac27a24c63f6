Public Class ucDestination
    ''' <summary>
    ''' nReportID and nPackID together pick which DestinationAttr rows LoadAll shows, and both are
    ''' passed to the add dialog, so set them before calling LoadAll or adding.
    ''' </summary>
    Public nReportID As Integer = 99999
    Public nPackID As Integer = 99999
    ''' <summary>
    ''' isDynamic limits the list to one destination in cmdAdd_Click, and with isPackage it is
    ''' passed on to the add and edit dialogs.
    ''' </summary>
    Public isDynamic As Boolean = False
    Public isPackage As Boolean = False
    Public sTables() As String
    Public sCon As String
    Public DynamicDestination As String

    Dim oData As clsMarsData = New clsMarsData

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Public Sub LoadAll()
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oItem As ListViewItem

        lsvDestination.Items.Clear()

        ' A row is listed only when both its ReportID and its PackID match; for example, report 12
        ' with nPackID left at 99999 lists only rows stored with PackID 99999.
        SQL = "SELECT * FROM DestinationAttr WHERE ReportID =" & _
        Me.nReportID & " AND PackID = " & Me.nPackID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' A Nothing recordset leaves the list empty, because it was cleared above.
        If oRs Is Nothing Then Return

        Do While oRs.EOF = False

            oItem = New ListViewItem

            oItem.Text = oRs.Fields("destinationname").Value
            ' The Tag keeps destinationid, which edit and delete read back from the selected item.
            oItem.Tag = oRs.Fields("destinationid").Value


            ' The image indexes follow the order of ImageList1, and a type outside these four gets
            ' no assigned image.
            Select Case oRs.Fields("destinationtype").Value.ToLower
                Case "email"
                    oItem.ImageIndex = 0
                Case "disk"
                    oItem.ImageIndex = 1
                Case "printer"
                    oItem.ImageIndex = 2
                Case "ftp"
                    oItem.ImageIndex = 3
            End Select


            oItem.SubItems.Add(oRs.Fields("outputformat").Value)


            lsvDestination.Items.Add(oItem)

            oRs.MoveNext()

        Loop

        oRs.Close()
    End Sub

    Public Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        ' The dynamic check runs first, so a dynamic schedule gets its own message instead of the
        ' upgrade prompt.
        If Me.isDynamic = True And lsvDestination.Items.Count > 0 Then
            MessageBox.Show("A dynamic schedule can only have one destination", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' A second or later destination needs gnEdition of at least 6; otherwise _NeedUpgrade is
        ' called and nothing is added.
        If lsvDestination.Items.Count >= 1 Then
            If gnEdition < 6 Then
                _NeedUpgrade(gEdition.ENTERPRISEPRO)
                Exit Sub
            End If
        End If

        Dim oForm As frmDestinationSelect = New frmDestinationSelect

        oForm.AddDestination(Me.nReportID, Me.nPackID, Me.isDynamic, Me.isPackage, Me.DynamicDestination)

        ' The list is rebuilt from the database after the dialog, because the dialog's outcome is
        ' not read here.
        LoadAll()

    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click

        If lsvDestination.SelectedItems.Count = 0 Then Return

        Dim oForm As frmDestinationSelect = New frmDestinationSelect
        Dim oItem As ListViewItem
        Dim nDestinationID As Integer

        oItem = lsvDestination.SelectedItems(0)

        ' Tag holds the destinationid set by LoadAll, and the implicit conversion to Integer
        ' relies on that.
        nDestinationID = oItem.Tag

        oForm.EditDestination(nDestinationID, Me.isDynamic, Me.isPackage)

        LoadAll()


    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If lsvDestination.SelectedItems.Count = 0 Then Return

        Dim oItem As ListViewItem
        Dim nDestinationID As Integer

        oItem = lsvDestination.SelectedItems(0)

        nDestinationID = oItem.Tag

        ' The row is removed from the list only when DeleteDestination reports success, so no
        ' reload is needed.
        If DeleteDestination(nDestinationID) = True Then
            lsvDestination.SelectedItems(0).Remove()
        End If
    End Sub

    Private Function DeleteDestination(ByVal nID As Integer) As Boolean
        Dim SQL As String

        SQL = "DELETE FROM DestinationAttr WHERE DestinationID = " & nID

        ' PrinterAttr rows are deleted only after the DestinationAttr delete succeeds, and the
        ' result of that second delete becomes the return value.
        If oData._WriteData(SQL) = True Then
            SQL = "DELETE FROM PrinterAttr WHERE DestinationID = " & nID
            Return oData._WriteData(SQL)
        Else
            Return False
        End If

    End Function

    Private Sub lsvDestination_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvDestination.SelectedIndexChanged

    End Sub

    Private Sub lsvDestination_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvDestination.DoubleClick
        ' Double-clicking an item opens the same edit dialog as the Edit button.
        Me.cmdEdit_Click(sender, e)
    End Sub
End Class
