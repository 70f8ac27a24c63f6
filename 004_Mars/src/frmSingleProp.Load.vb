Partial Public Class frmSingleProp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts on the General section. When MailType is MAPI, mnuMAPI is disabled.
    ''' </summary>
    Private Sub frmSingleProp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer = 0

        Label1.Text = "General"

        grpGeneral.BringToFront()

        FormatForWinXP(Me)

        If MailType = gMailType.MAPI Then
            mnuMAPI.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Fills the form from ReportAttr, Folders, DestinationAttr, ScheduleAttr, ReportParameter and,
    ''' for dynamic schedules, DynamicLink and DynamicAttr, then shows the form modally. ReportAttr
    ''' must come first because it sets IsDynamic, which the last block checks. It returns Nothing
    ''' early if either the ReportAttr or the ScheduleAttr query gives Nothing.
    ''' </summary>
    Public Function EditSchedule(ByVal nReportID As Integer)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oSet As ADODB.Recordset
        Dim sTData As String
        Dim oItem As ListViewItem
        Dim I As Integer
        ' Shared by the ReportAttr and ScheduleAttr queries so both read the row with PackID 0.
        ' For example, nReportID 42 gives " WHERE PackID = 0 AND ReportID = 42".
        Dim sCriteria As String = " WHERE PackID = 0 AND ReportID = " & nReportID

        SQL = "SELECT * FROM ReportAttr " & sCriteria

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing Then Return Nothing

        If oRs.EOF = False Then
            txtID.Text = oRs("reportid").Value
            ' UcDest needs both ids before LoadAll reads its destinations.
            UcDest.nPackID = 0
            UcDest.nReportID = CInt(txtID.Text)
            UcDest.LoadAll()

            txtName.Text = oRs("reporttitle").Value

            ' The folder name goes into txtFolder.Text and the Parent id into its Tag.
            ' cmdLoc_Click later replaces both as a pair.
            oSet = oData._GetData("SELECT FolderName FROM Folders WHERE FolderID = " & oRs("Parent").Value, ADODB.CursorTypeEnum.adOpenForwardOnly)

            txtFolder.Text = oSet(0).Value
            txtFolder.Tag = oRs("Parent").Value
            oSet.Close()

            oSet = oData._GetData("SELECT DestinationType FROM DestinationAttr WHERE ReportID = " & nReportID, ADODB.CursorTypeEnum.adOpenForwardOnly)

            Dim sType As String

            Try
                ' If DestinationAttr has no row, sType stays Nothing and ToLower throws. The empty
                ' Catch then absorbs it and Label21 keeps its text.
                If oSet.EOF = False Then sType = oSet(0).Value
                oSet.Close()

                Select Case sType.ToLower
                    Case "email"
                        ' Only the literal "xxx" in Label21 is replaced. Once replaced, a later
                        ' call finds no placeholder and leaves the label as it is.
                        Label21.Text = Label21.Text.Replace("xxx", "email address")
                    Case "disk"
                        Label21.Text = Label21.Text.Replace("xxx", "directory")
                    Case "printer"
                        Label21.Text = Label21.Text.Replace("xxx", "printer name")
                End Select
            Catch : End Try

            txtDBLoc.Text = oRs("databasepath").Value
            txtDBPassword.Text = RemoveNull(oRs("databasepassword").Value)

            cmbReport.Text = oRs("reportname").Value

            cmbRetry.Text = oRs("retry").Value
            cmbAssumeFail.Text = oRs("assumefail").Value

            txtFormula.Text = RemoveNull(oRs("selectionformula").Value)

            ' RemoveNull lets a null "dynamic" column fall through to the static branch. Only the
            ' value 1 marks the schedule as dynamic.
            If RemoveNull(oRs("dynamic").Value) = 1 Then
                IsDynamic = True
                Text = "Dynamic Schedule Properties - " & txtName.Text
            Else
                IsDynamic = False
                Text = "Single Report Schedule Properties - " & txtName.Text
            End If

            UcDest.isDynamic = IsDynamic

            ' The text is compared with a number by conversion, so "3" checks chkAssumeFail. Its
            ' CheckedChanged handler then enables cmbAssumeFail.
            If cmbAssumeFail.Text > 0 Then
                chkAssumeFail.Checked = True
            End If

            ' Setting this fires chkBlankReport_CheckedChanged, which shows grpBlank and enables
            ' cmdApply.
            chkBlankReport.Checked = Convert.ToBoolean(oRs("checkblank").Value)

            ' The alert row written by the wizard or by Apply sets the type, recipients and message.
            oSet = Execute("SELECT * FROM BlankReportAlert WHERE ReportID = ?", nReportID)

            If oSet.EOF = False Then
                optAlert.Checked = (oSet("type").Value = "Alert")
                optAlertandReport.Checked = (oSet("type").Value = "AlertandReport")
                optIgnore.Checked = (oSet("type").Value = "Ignore")
                txtAlertTo.Text = oSet("to").Value
                txtBlankMsg.Text = oSet("msg").Value
            End If

            oSet.Close()
        End If

        oRs.Close()

        SQL = "SELECT * FROM ScheduleAttr " & sCriteria

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing Then Return Nothing

        If oRs.EOF = False Then
            Dim sFrq As Object

            ' The stored frequency is lowercased before matching. A value outside the six listed
            ' leaves every frequency option as it was.
            sFrq = oRs("frequency").Value.ToLower

            If sFrq = "daily" Then
                ucUpdate.optDaily.Checked = True
            ElseIf sFrq = "weekly" Then
                ucUpdate.optWeekly.Checked = True
            ElseIf sFrq = "week-daily" Then
                ucUpdate.optWeekDaily.Checked = True
            ElseIf sFrq = "monthly" Then
                ucUpdate.optMonthly.Checked = True
            ElseIf sFrq = "yearly" Then
                ucUpdate.optYearly.Checked = True
            ElseIf sFrq = "custom" Then
                ucUpdate.optCustom.Checked = True
                ' Only a custom frequency reads calendarname into cmbCustom.
                ucUpdate.cmbCustom.Text = oRs("calendarname").Value
            End If

            Try
                ' A status of 1 means enabled. Any failure while reading the status also leaves
                ' the schedule shown as enabled.
                If oRs("status").Value = 1 Then
                    ucUpdate.chkStatus.Checked = True
                Else
                    ucUpdate.chkStatus.Checked = False
                End If
            Catch ex As Exception
                ucUpdate.chkStatus.Checked = True
            End Try

            ' Both controls need the schedule id, and oTask needs it before LoadTasks.
            oTask.ScheduleID = oRs("scheduleid").Value
            ucUpdate.ScheduleID = oRs("scheduleid").Value
            oTask.LoadTasks()


            ucUpdate.NextRun.Value = oRs("nextrun").Value
            ucUpdate.EndDate.Value = oRs("enddate").Value
            ' Only the time part matters here. Today's date is joined to the stored starttime
            ' text, so "09:30" becomes today at 09:30.
            ucUpdate.RunAt.Value = Convert.ToDateTime(Date.Now.Date & " " & oRs("starttime").Value)
            ucUpdate.NextRunTime.Value = oRs("nextrun").Value
            ucUpdate.chkRepeat.Checked = Convert.ToBoolean(oRs("repeat").Value)
            ucUpdate.cmbRpt.Text = oRs("repeatinterval").Value
            ucUpdate.RepeatUntil.Value = oRs("repeatuntil").Value
        End If

        ' If no repeat interval was loaded, cmbRpt defaults to 0.25.
        If ucUpdate.cmbRpt.Text = "" Then
            ucUpdate.cmbRpt.Text = 0.25
        End If

        If oRs.EOF = False Then
            txtDesc.Text = RemoveNull(oRs("description").Value)
            txtKeyWord.Text = RemoveNull(oRs("keyword").Value)
        End If

        oRs.Close()

        SQL = "SELECT * FROM ReportParameter WHERE ReportID = " & nReportID

        oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            ' Each parameter becomes a row: the name as the text, the partype in Tag, and parvalue
            ' as a subitem. Any error while reading ends the loop quietly.
            Do While oRs.EOF = False
                With lsvParameters
                    oItem = New ListViewItem

                    oItem.Text = oRs("parname").Value
                    oItem.Tag = oRs("partype").Value

                    oItem.SubItems.Add(oRs("parvalue").Value)

                    ' The option buttons are set on every pass, so the last parameter decides. A
                    ' name such as "[Region]" selects optDynamic, and "Region" selects optStatic.
                    If oItem.Text.StartsWith("[") And oItem.Text.EndsWith("]") Then
                        optDynamic.Checked = True
                    Else
                        optStatic.Checked = True
                    End If

                    .Items.Add(oItem)
                End With

                oRs.MoveNext()
            Loop
            oRs.Close()
        Catch : End Try

        ' Dynamic schedules also load their data-source link and key parameter and enable
        ' NavBarItem8.
        If IsDynamic = True Then
            NavBarItem8.Enabled = True

            'load the dynamic sections

            SQL = "SELECT * FROM DynamicLink WHERE ReportID =" & nReportID

            oRs = oData._GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs Is Nothing = False Then
                If oRs.EOF = False Then
                    With UcDSN
                        ' constring holds "dsn|user|password". For example, "Sales|sa|pw" gives
                        ' Sales, sa and pw. gsCon is then rebuilt from the three parts.
                        .cmbDSN.Text = Convert.ToString(oRs("constring").Value).Split("|"c)(0)
                        .txtUserID.Text = Convert.ToString(oRs("constring").Value).Split("|"c)(1)
                        .txtPassword.Text = Convert.ToString(oRs("constring").Value).Split("|"c)(2)

                        gsCon = .cmbDSN.Text & "|" & .txtUserID.Text & "|" & .txtPassword.Text
                    End With

                    ' keycolumn holds "table.column", so "Orders.CustID" gives Orders and CustID.
                    ' From valuecolumn only the part after the dot is used.
                    cmbTable.Text = Convert.ToString(oRs("keycolumn").Value).Split("."c)(0)
                    cmbColumn.Text = Convert.ToString(oRs("keycolumn").Value).Split("."c)(1)
                    cmbValue.Text = Convert.ToString(oRs("valuecolumn").Value).Split("."c)(1)

                    ' gTables(0) is always the key table. gTables(1) is set only when table2 is
                    ' non-empty.
                    gTables(0) = cmbTable.Text

                    If RemoveNull(oRs("table2").Value).Length > 0 Then gTables(1) = oRs("table2").Value
                End If

                oRs.Close()

                'fill the key parameter
                oRs = oData._GetData("SELECT KeyParameter FROM DynamicAttr WHERE ReportID = " & nReportID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                ' cmbKey lists every parameter name before the key parameter is taken out of
                ' lsvParameters, so the key can still be chosen.
                For Each oKeyItem As ListViewItem In lsvParameters.Items
                    cmbKey.Items.Add(oKeyItem.Text)
                Next

                If oRs Is Nothing = False Then
                    If oRs.EOF = False Then
                        ' Selects the stored key parameter. With no DynamicAttr row, cmbKey stays
                        ' blank and the removal below matches nothing.
                        cmbKey.Text = oRs("keyparameter").Value
                    End If
                    oRs.Close()
                End If

                'remove the selected parameter from the list
                For Each oParItem As ListViewItem In lsvParameters.Items
                    ' The key parameter is removed from lsvParameters, so the list shows only the
                    ' other parameters.
                    If oParItem.Text = cmbKey.Text Then
                        oParItem.Remove()
                    End If
                Next
            End If
        End If

        ' This blocks until the form closes. Every field is loaded before the user sees it.
        Me.ShowDialog()


    End Function

    ''' <summary>
    ''' Each navigation link sets the caption and brings its group to the front. Groups shown
    ''' earlier stay visible behind it.
    ''' </summary>
    Private Sub NavBarItem1_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem1.LinkClicked
        Label1.Text = "General"
        grpGeneral.Visible = True
        grpGeneral.BringToFront()
    End Sub

    Private Sub NavBarItem2_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem2.LinkClicked
        Label1.Text = "Schedule"
        grpSchedule.Visible = True
        grpSchedule.BringToFront()
    End Sub

    Private Sub NavBarItem3_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem3.LinkClicked
        Label1.Text = "Report"
        grpReport.Visible = True
        grpReport.BringToFront()
    End Sub

    Private Sub NavBarItem4_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem4.LinkClicked
        Label1.Text = "Report Output"
        grpOutput.Visible = True
        grpOutput.BringToFront()
    End Sub

    Private Sub NavBarItem5_LinkClicked(ByVal sender As Object, ByVal e As DevExpress.XtraNavBar.NavBarLinkEventArgs) Handles NavBarItem5.LinkClicked
        Label1.Text = "Error Handling"
        grpErrHandle.Visible = True
        grpErrHandle.BringToFront()
    End Sub

    ''' <summary>
    ''' _GetFolder returns the folder name in element 0 and its id in element 1. An empty choice or
    ''' "Desktop" leaves the current folder unchanged.
    ''' </summary>
    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim oFolder As New frmFolders
        Dim sFolder(1) As String

        sFolder = oFolder._GetFolder("Please select the folder")

        If sFolder(0) <> "" And sFolder(0) <> "Desktop" Then
            txtFolder.Text = sFolder(0)
            txtFolder.Tag = sFolder(1)
        End If

        ' Clears any error mark the ErrorProvider placed on the button.
        Call oUI._ResetError(sender, Me.ep)
    End Sub

    ''' <summary>
    ''' The dialog opens in gPath, and the chosen file's directory becomes the new gPath for the
    ''' next browse. An empty FileName leaves txtDBLoc unchanged.
    ''' </summary>
    Private Sub cmdDbLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDbLoc.Click
        Try
            ofd.InitialDirectory = gPath
            ofd.ShowDialog()

            Dim sPath As String = ofd.FileName

            If sPath = "" Then Exit Sub

            gPath = GetDirectory(ofd.FileName)

            Me.txtDBLoc.Text = sPath
        Catch ex As Exception
            _ErrorHandle(Err.Description, Err.Number, "cmdDBLoc_Click", 0, "")
        End Try

        Call oUI._ResetError(sender, Me.ep)
    End Sub

    ''' <summary>
    ''' Opens the Access database through DAO and adds the name of every document in its "reports"
    ''' container to cmbReport. It then puts back the report text that was shown before the click.
    ''' </summary>
    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        Dim oEng As DAO.DBEngine = New DAO.DBEngine
        Dim odb As DAO.Database
        Dim oDoc As DAO.Document
        Dim Path As String = txtDBLoc.Text
        Dim oSelected As String = cmbReport.Text

        Try

            ' The password goes into the DAO connect string, so "abc" gives ";PWD=abc". Opening
            ' read-write and non-exclusive is what the two False arguments request.
            odb = oEng.OpenDatabase(Path, False, False, ";PWD=" & txtDBPassword.Text)
            cmbReport.Enabled = True

            cmbReport.Items.Clear()

            For Each oDoc In odb.Containers("reports").Documents
                cmbReport.Items.Add(oDoc.Name)
            Next

            odb.Close()
            odb = Nothing

            cmbReport.Text = oSelected
        Catch ex As Exception
            _ErrorHandle(Err.Description, Err.Number, "cmdDBLoc_Click", 0, "")
        Finally
            If odb IsNot Nothing Then odb.Close()
        End Try
    End Sub

    Private Sub chkAssumeFail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAssumeFail.CheckedChanged
        ' The assume-fail count can be edited only while its checkbox is ticked.
        cmbAssumeFail.Enabled = IIf(chkAssumeFail.Checked = True, True, False)
    End Sub

    Private Sub chkBlankReport_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBlankReport.CheckedChanged
        ' Any change to the blank-report option enables cmdApply.
        grpBlank.Visible = IIf(chkBlankReport.Checked = True, True, False)
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Starts a new Access instance, opens the chosen database with its password, makes the
    ''' instance visible, and previews the selected report maximised. The instance is kept in oAcc.
    ''' </summary>
    Private Sub cmdTestRpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestRpt.Click
        oAcc = New Access.Application

        oAcc.OpenCurrentDatabase(txtDBLoc.Text, False, txtDBPassword.Text)

        oAcc.Visible = True

        oAcc.DoCmd.OpenReport(cmbReport.Text, Access.AcView.acViewPreview)
        oAcc.DoCmd.Maximize()
    End Sub
End Class
