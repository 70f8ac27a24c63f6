''' <summary>
''' Counts the email destinations of a package or report and, if there are any, shows itself
''' modally. On Send it reads each email destination row, resolves its To, Cc and Bcc addresses and
''' parses its extras, then sends the typed subject and body by MAPI or SMTP according to the global
''' mail type. AdHocSend must be called first, because it stores the ids that the Send handler
''' queries by. PackID wins over ReportID whenever it is positive.
''' </summary>
Public Class frmAdhocSend
    Inherits System.Windows.Forms.Form
    Dim UserCancel As Boolean
    Dim PackID As Int32
    Dim ReportID As Integer

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' MAPI sends here take no format argument, so the combo is fixed at TEXT and locked; under
    ''' SMTP it starts at TEXT but can be switched to HTML.
    ''' </summary>
    Private Sub frmAdhocSend_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        If MailType = gMailType.MAPI Then
            cmbMailFormat.Text = "TEXT"
            cmbMailFormat.Enabled = False
        Else
            cmbMailFormat.Text = "TEXT"
        End If
    End Sub
    ''' <summary>
    ''' Both ids default to 0, and a PackID of 0 selects the ReportID query, so callers pass exactly
    ''' one of them.
    ''' </summary>
    Public Sub AdHocSend(Optional ByVal nReportID As Integer = 0, Optional ByVal nPackID As Integer = 0)

        ReportID = nReportID
        PackID = nPackID

        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim nCount As Integer

        If PackID > 0 Then
            SQL = "SELECT COUNT(*) FROM DestinationAttr WHERE DestinationType = 'Email' AND PackID = " & nPackID
        Else
            SQL = "SELECT COUNT(*) FROM DestinationAttr WHERE DestinationType = 'Email' AND ReportID =" & nReportID
        End If

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' A count that cannot be read is treated as zero, which shows the warning and never opens
        ' the dialog.
        Try
            nCount = oRs(0).Value
        Catch ex As Exception
            nCount = 0
        Finally
            If oRs IsNot Nothing AndAlso oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()
        End Try

        If nCount = 0 Then
            MessageBox.Show("The selected schedule does not have any email address", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Me.ShowDialog()

    End Sub

    Private Sub cmdSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSend.Click
        Dim oData As New clsMarsData
        Dim bError As Boolean
        Dim bAllSent As Boolean = True
        Dim oMsg As New clsMarsMessaging
        Dim oParse As New clsMarsParser
        Dim sBCC As String
        Dim sCC As String
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        If PackID > 0 Then
            SQL = "SELECT Sendto,Cc,Bcc,Extras FROM DestinationAttr WHERE DestinationType = 'Email' AND PackID=" & PackID
        Else
            SQL = "SELECT Sendto,Cc,Bcc,Extras FROM DestinationAttr WHERE DestinationType = 'Email' AND ReportID=" & ReportID
        End If

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            ' One send per destination row, so a schedule with three email destinations produces
            ' three messages, each with its own To, Cc, Bcc and extras.
            Do While oRs.EOF = False

                Dim sTo As String = oMsg.ResolveEmailAddress(oRs("sendto").Value)
                sCC = oMsg.ResolveEmailAddress(oRs("cc").Value)
                sBCC = oMsg.ResolveEmailAddress(oRs("bcc").Value)

                Dim sExtras As String = oParse._ParseString(oRs("extras").Value)

                If MailType = gMailType.MAPI Then
                    bError = oMsg.SendMAPI(sTo, Me.txtSubject.Text, Me.txtBody.Text, _
                                    "", "", 0, sExtras, sCC, sBCC, False, "", "", True)
                ElseIf MailType = gMailType.SMTP Then
                    bError = oMsg.SendSMTP(sTo, Me.txtSubject.Text, Me.txtBody.Text, _
                    "Single", "", 0, sExtras, sCC, sBCC, "", False, "", True, False, cmbMailFormat.Text)
                End If

                bAllSent = bAllSent And bError

                oRs.MoveNext()
            Loop

            oRs.Close()

            ' bError holds only the value returned by the last send in the loop, and it stays
            ' False if no row was read or the mail type is neither MAPI nor SMTP. True shows
            ' success and closes the dialog only when every earlier send also succeeded.
            If bError = True AndAlso bAllSent Then
                MessageBox.Show("Emails sent successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.Close()
            Else
                MessageBox.Show("Email not sent: " & gErrorDesc, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            ' Any exception raised mid-loop ends the loop, so later rows are not sent and the
            ' dialog stays open.
            _ErrorHandle(ex.Message, Err.Number, "frmAdHoc.cmdSend_Click", 0, "")

        Finally
            If oRs IsNot Nothing AndAlso oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
End Class
