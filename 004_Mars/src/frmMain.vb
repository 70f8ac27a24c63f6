Imports System.IO
Imports Microsoft.Win32

Partial Class frmMain

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Status strip that InitializeStatusBar fills with three panels and adds to this form's
    ''' controls.
    ''' </summary>
    Public StatusBar As New ProgressStatus
    ''' <summary>
    ''' Helper used for the form's registry reads, view-style changes, window refreshes, new folders
    ''' and busy-progress updates. This one instance lasts as long as the form.
    ''' </summary>
    Dim oUI As New clsMarsUI

    ''' <summary>
    ''' Builds three panels: a fixed 200-wide panel that reads "Ready", an empty fixed 700-wide
    ''' panel, and a right-aligned date panel that springs to take the leftover width.
    ''' </summary>
    Private Sub InitializeStatusBar()
        Dim HomePanel As Object = New StatusBarPanel
        Dim ViewPanel As Object = New StatusBarPanel
        Dim pnlDate As New StatusBarPanel

        'Customizing the StatusBar pnls
        With HomePanel
            .Text = "Ready"
            .Width = 200
        End With

        With pnlDate
            ' VB's conversion from Date to String leaves out a midnight time, so only today's date
            ' appears.
            .Text = Date.Now.Date
            .Alignment = HorizontalAlignment.Right
        End With

        With ViewPanel
            .width = 700
        End With
        pnlDate.AutoSize = StatusBarPanelAutoSize.Spring
        'adds the panels and then owns the statusbar
        With StatusBar
            .Panels.Add(HomePanel)
            .Panels.Add(ViewPanel)
            .Panels.Add(pnlDate)
            .ShowPanels = True
            ' The progress bar's range is set to 0 through 100, so callers pass percentages.
            .setProgressBar = 1
            .progressBar.Minimum = 0
            .progressBar.Maximum = 100
        End With
        'adds the status bar to the form
        Me.Controls.Add(StatusBar)
        'hides the progress bar
        StatusBar.progressBar.Visible = False
    End Sub
    ''' <summary>
    ''' Opens the first desktop window and restores the saved view-style check mark. It also fills
    ''' in the user label and window title, and shows the options dialog on a first run.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim lbl As DevComponents.DotNetBar.LabelItem
        ' Finds this label by its item name in the bar definition and sets it to today's date.
        lbl = DotNetBarManager1.GetItem("item_925")
        lbl.Text = Now.Date

        'load window to desktop
        ReDim Preserve oWindow(nWindowCount)
        ' The ReDim above grows oWindow to nWindowCount while keeping the existing entries. This
        ' first window takes slot nWindowCount as it stands, whereas later desktop windows raise
        ' the count first.
        oWindow(nWindowCount) = New frmWindow
        oWindow(nWindowCount).MdiParent = Me

        ' nWindowCurrent picks the window that the refresh, new folder, properties, exit and
        ' logout actions work on.
        nWindowCurrent = nWindowCount
        oWindow(nWindowCount).Show()
        ' Tag holds the window's own index into oWindow.
        oWindow(nWindowCount).Tag = nWindowCount
        oWindow(nWindowCount).Text = "Desktop"

        ' Reads the saved list view style from HKLM under sKey. When the value is absent it uses
        ' "LargeIcon".
        Dim sViewStyle As String = oUI._ReadRegistry(Registry.LocalMachine, _
        sKey, "WindowViewStyle", "LargeIcon")
        
        'Set the selected style
        Dim mnuLarge As DevComponents.DotNetBar.ButtonItem = Me.DotNetBarManager1.GetItem("item_568")
        Dim mnuList As DevComponents.DotNetBar.ButtonItem = Me.DotNetBarManager1.GetItem("item_575")
        Dim mnuDetail As DevComponents.DotNetBar.ButtonItem = Me.DotNetBarManager1.GetItem("item_582")

        ' Slots are 0 for large icons, 1 for list and 2 for details. DotNetBarManager1_ItemClick
        ' relies on the same order.
        Dim oGroupMnu()  As DevComponents.DotNetBar.ButtonItem = {mnuLarge, mnuList, mnuDetail}

        Dim gUserNav As DevComponents.DotNetBar.LabelItem = Me.DotNetBarManager1.GetItem("taskUser", True)
        gUserNav.Text = "User: " & gRole & "\" & gUser

        ' The stored style is compared in lower case, so its casing doesn't matter. Any other
        ' value leaves all three items unchanged.
        Select Case sViewStyle.ToLower
            Case "largeicon"
                oGroupMnu(0).Checked = True
                oGroupMnu(1).Checked = False
                oGroupMnu(2).Checked = False

            Case "list"
                oGroupMnu(0).Checked = False
                oGroupMnu(1).Checked = True
                oGroupMnu(2).Checked = False

            Case "details"
                oGroupMnu(0).Checked = False
                oGroupMnu(1).Checked = False
                oGroupMnu(2).Checked = True
        End Select


        Me.Text = "MARS - " & gsEdition & " Edition"

        ' Evaluation copies add the remaining days to the title. For example, nTimeLeft = 12 gives
        ' "MARS - <edition> Edition [12 days left]".
        If gnEdition = gEdition.EVALUATION Then
            Me.Text &= " [" & nTimeLeft & " days left]"
        End If

        'first run
        Dim lsFirstRun As Boolean

        Try
            ' The registry value (default 1) is converted to Boolean without an explicit cast, so
            ' any nonzero number or "True" counts as a first run. A value that can't be converted
            ' throws, and the Catch also treats that as a first run.
            lsFirstRun = oUI._ReadRegistry(Registry.LocalMachine, _
            sKey, "FirstRun", 1)
        Catch ex As Exception
            lsFirstRun = True
        End Try

        If lsFirstRun Then
            Dim o As New frmOptions
            o.ShowDialog()

        End If

        ' The first-run installation comes after the check above (it clears FirstRun), and shows
        ' its busy progress in this window's status bar.
        _FirstRun()
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets Application.Exit run without any error stopping it.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'closes the form
        On Error Resume Next
        Application.Exit()
    End Sub
    ''' <summary>
    ''' These four layout handlers match the "cascade", "tile horizontal", "tile vertical" and
    ''' "arrange icons" cases of DotNetBarManager1_ItemClick.
    ''' </summary>
    Private Sub mnuCascade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub
    Private Sub mnuTileHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub
    Private Sub mnuTileVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub
    Private Sub mnuArrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub
    ''' <summary>
    ''' Refreshes only the current desktop window, oWindow(nWindowCurrent), through a fresh
    ''' clsMarsUI.
    ''' </summary>
    Public Sub mnuViewRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ui As clsMarsUI = New clsMarsUI

        ui._RefreshView(oWindow(nWindowCurrent))
    End Sub
    ''' <summary>
    ''' Raises nWindowCount before the ReDim so the new window gets a fresh slot, then makes it
    ''' current. For example, after Load has filled slot 0, the count becomes 1 and the new window
    ''' is oWindow(1).
    ''' </summary>
    Private Sub mnuShowDesktop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        nWindowCount += 1
        ReDim Preserve oWindow(nWindowCount)
        oWindow(nWindowCount) = New frmWindow
        oWindow(nWindowCount).MdiParent = Me

        oWindow(nWindowCount).Show()
        oWindow(nWindowCount).Tag = nWindowCount
        oWindow(nWindowCount).Text = "Desktop"

        nWindowCurrent = nWindowCount
    End Sub
    Private Sub mnuSingleWizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oSWizard As New frmSingleScheduleWizard

        ' Modal and owned by this form, so the main window waits until the wizard closes.
        oSWizard.ShowDialog(Me)
    End Sub
    Private Sub mnuPackWizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oPWizard As New frmPackWizard

        oPWizard.ShowDialog(Me)
    End Sub
    Private Sub mnuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oOpt As New frmOptions

        oOpt.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' Asks for a target folder and copies marslive.mdb from sAppPath into it under the same name.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sPath As String = ""

        With ofd
            .Description = "Please select the folder to backup to"
            .ShowNewFolderButton = True
            If .ShowDialog() <> Windows.Forms.DialogResult.OK Then Return
        End With

        sPath = ofd.SelectedPath

        ' An empty path means no folder was chosen, so nothing is copied.
        If sPath = "" Then
            Return
        End If

        ' Adds a trailing backslash so the file name joins cleanly. For example, "C:\Backup"
        ' becomes "C:\Backup\". A root such as "C:\" already ends in one.
        If sPath.Substring(sPath.Length - 1, 1) <> "\" Then
            sPath &= "\"
        End If


        ' The two-argument File.Copy does not overwrite, so the folder must not already hold a
        ' marslive.mdb.
        File.Copy(sAppPath & "marslive.mdb", sPath & "marslive.mdb")
    End Sub
    ''' <summary>
    ''' Keeps a fresh marslive.bak copy of the live database and has DAO compact a temporary copy
    ''' into temp1.tmp. The compacted file then takes the live file's name.
    ''' </summary>
    Private Sub mnuCompactSys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dbengine As New DAO.DBEngine

        ' The old backup is removed first because File.Copy below won't replace an existing file.
        If File.Exists(sAppPath & "marslive.bak") = True Then
            File.Delete(sAppPath & "marslive.bak")
        End If

        File.Copy(sAppPath & "marslive.mdb", sAppPath & "marslive.bak")

        ' Compaction runs on a copy, so an exception from CompactDatabase leaves marslive.mdb
        ' untouched.
        File.Copy(sAppPath & "marslive.mdb", sAppPath & "temp.tmp")

        ' DAO's CompactDatabase writes a new file at the second path, which must not already
        ' exist.
        dbengine.CompactDatabase(sAppPath & "temp.tmp", sAppPath & "temp1.tmp")

        File.Delete(sAppPath & "temp.tmp")

        ' The live file is deleted only after compaction has finished. The rename on the next line
        ' then puts the compacted file in its place.
        File.Delete(sAppPath & "marslive.mdb")

        File.Move(sAppPath & "temp1.tmp", sAppPath & "marslive.mdb")
    End Sub
    ''' <summary>
    ''' These three set the style through clsMarsUI without touching the menu check marks that the
    ''' toolbar cases in DotNetBarManager1_ItemClick keep in step.
    ''' </summary>
    Private Sub mnuViewList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call oUI._SetViewStyle(System.Windows.Forms.View.List)
    End Sub
    Private Sub mnuViewIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call oUI._SetViewStyle(System.Windows.Forms.View.LargeIcon)
    End Sub
    Private Sub mnuViewDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call oUI._SetViewStyle(System.Windows.Forms.View.Details)
    End Sub
    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oSplash As New frmSplash

        oSplash.ShowDialog()
    End Sub
    Private Sub mnuSysMon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sys As New frmSystemMonitor

        ' Opened modeless, so each click creates another monitor window.
        sys.Show()
    End Sub
    ''' <summary>
    ''' Every bar item click lands here and is routed by the item's text, lower-cased and with the
    ''' '&amp;' accelerator markers removed. For example, "E&amp;xit" matches "exit". If an item's
    ''' text changes in the bar definition, no case matches it any more and the click does nothing.
    ''' </summary>
    Private Sub DotNetBarManager1_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DotNetBarManager1.ItemClick
        Dim frm As frmWindow
        Dim nParentID As Integer

        Dim mnuLarge As DevComponents.DotNetBar.ButtonItem = Me.DotNetBarManager1.GetItem("item_568")
        Dim mnuList As DevComponents.DotNetBar.ButtonItem = Me.DotNetBarManager1.GetItem("item_575")
        Dim mnuDetail As DevComponents.DotNetBar.ButtonItem = Me.DotNetBarManager1.GetItem("item_582")

        Dim oGroupMnu()  As DevComponents.DotNetBar.ButtonItem = {mnuLarge, mnuList, mnuDetail}

        Dim item As DevComponents.DotNetBar.BaseItem = CType(sender, DevComponents.DotNetBar.BaseItem)

        Select Case item.Text.ToLower.Replace("&", "")
            Case "register mars"
                Process.Start("xdg-open", "http://www.selretor.example/mars/purchase/preregister.htm")
            ' Gets the parent ID from the selected tree node when that node is a folder, new
            ' folder or the desktop. Otherwise the user picks a parent through frmFolders.
            Case "folder"
                frm = oWindow(nWindowCurrent)

                ' The node Tag is colon-delimited. Its first field is compared as the node type,
                ' and the parent ID comes from the same Tag through GetDelimitedWord at position
                ' 2.
                Dim sTemp As String = frm.tvFolders.SelectedNode.Tag.Split(":")(0)

                If sTemp.ToLower = "folder" Or sTemp.ToLower = "new folder" Or sTemp.ToLower = "desktop" Then
                    'get parent folder
                    nParentID = GetDelimitedWord(frm.tvFolders.SelectedNode.Tag, 2, ":")
                    sTemp = frm.tvFolders.SelectedNode.Text
                Else
                    Dim oParent As frmFolders = New frmFolders
                    oParent.SelectDeskTop = True
                    Dim s As String()
                    s = oParent._GetFolder("Please select the parent folder")
                    ' If _GetFolder returns Nothing, the handler ends. Otherwise s(0) is used as a
                    ' path and s(1) as the parent ID.
                    If s Is Nothing Then Exit Sub
                    nParentID = s(1)
                    sTemp = s(0)
                    If sTemp.Length = 0 Then Return
                    ' Keeps only the last backslash segment of the chosen path. For example,
                    ' "Desktop\Sales\Monthly" gives "Monthly".
                    sTemp = sTemp.Split("\")(sTemp.Split("\").GetUpperBound(0))
                End If

                ' The order matters: the folder is created, the window is refreshed so its tree is
                ' rebuilt, and then _FindNode searches from the root node for sTemp.
                Call oUI._NewFolder(nParentID)
                Call oUI._RefreshView(frm)
                Call oUI._FindNode(sTemp, frm.tvFolders, frm.tvFolders.Nodes(0))
            Case "smart folder"
                Dim oSmart As frmSmartFolders = New frmSmartFolders
                oSmart.ShowDialog()
            Case "show desktop"
                ' Follows the same steps as mnuShowDesktop_Click.
                nWindowCount += 1

                ReDim Preserve oWindow(nWindowCount)
                oWindow(nWindowCount) = New frmWindow
                oWindow(nWindowCount).MdiParent = Me

                oWindow(nWindowCount).Show()
                oWindow(nWindowCount).Tag = nWindowCount
                oWindow(nWindowCount).Text = "Desktop"

                nWindowCurrent = nWindowCount
            Case "exit"
                Try
                    ' Saves the current window's column data before exiting. If that throws, the
                    ' message goes to the console and the application exits anyway.
                    oWindow(nWindowCurrent).SaveColumnData()
                    Application.Exit()
                Catch ex As Exception
                    Console.WriteLine(ex.Message)
                    Application.Exit()
                End Try
            Case "logout"
                If MessageBox.Show("Logout of MARS?", Application.ProductName, MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    ' Starts a new Mars.exe from sAppPath before this instance exits, so the
                    ' application comes back up as a separate process.
                    Dim oProcess As New Process
                    oProcess.StartInfo.FileName = sAppPath & "mars.exe"
                    oProcess.Start()
                    Try
                        oWindow(nWindowCurrent).SaveColumnData()
                        Application.Exit()
                    Catch ex As Exception
                        Console.WriteLine(ex.Message)
                        Application.Exit()
                    End Try
                End If
            Case "single report schedule"
                Dim oSWizard As New frmSingleScheduleWizard
                oSWizard.ShowDialog(Me)
            Case "dynamic schedule"
                Dim ofrmDynamic As New frmDynamicSchedule

                ofrmDynamic.ShowDialog(Me)
            Case "packaged reports schedule"

                Dim oPWizard As New frmPackWizard

                oPWizard.ShowDialog(Me)

            Case "automation schedule"
                Dim oAWizard As New frmAutoScheduleWizard
                oAWizard.ShowDialog(Me)

            Case "event-based schedule"
                Dim oEWizard As New frmEventWizard
                oEWizard.ShowDialog(Me)
            Case "options"
                Dim oOpt As New frmOptions

                oOpt.ShowDialog(Me)
            Case "system monitor"
                Dim sys As New frmSystemMonitor
                sys.MdiParent = Me
                sys.Show()
            Case "properties"
                frm = oWindow(nWindowCurrent)
                Dim lsv As ListView

                lsv = frm.lsvWindow

                ' With nothing selected, the handler returns. Otherwise only the first selected
                ' item is used.
                If lsv.SelectedItems.Count = 0 Then Return

                Dim sType As String
                Dim nCount As Integer


                ' The list item Tag reads "type:id". The type chooses the editor and the id is
                ' passed to it. For example, "report:42" calls frmSingleProp.EditSchedule(42).
                sType = Convert.ToString(lsv.SelectedItems(0).Tag).Split(":")(0)
                nCount = Convert.ToString(lsv.SelectedItems(0).Tag).Split(":")(1)

                ' A type that matches none of these cases opens nothing.
                Select Case sType.ToLower
                    Case "package"
                        Dim oPkg As New frmPackageProp

                        oPkg.EditPackage(nCount)
                    Case "report"
                        Dim oSingle As New frmSingleProp

                        oSingle.EditSchedule(nCount)
                    Case "automation"
                        Dim oAuto As New frmAutoProp

                        oAuto.EditSchedule(nCount)
                    Case "event"
                        Dim oEvent As New frmEventProp

                        oEvent.EditSchedule(nCount)
                    Case "packed report"
                        Dim oPacked As New frmPackedReport
                        oPacked._EditReport(nCount)
                End Select

            Case "ad-hoc email"
                frm = oWindow(nWindowCurrent)

                If frm.lsvWindow.SelectedItems.Count = 0 Then Return

                ' Mails the selected report's or package's e-mail recipients (tag "type:id").
                Dim sItem() As String = Convert.ToString(frm.lsvWindow.SelectedItems(0).Tag).Split(":")
                Dim oAdhoc As New frmAdhocSend

                If sItem(0).ToLower = "report" Then
                    oAdhoc.AdHocSend(sItem(1))
                ElseIf sItem(0).ToLower = "package" Then
                    oAdhoc.AdHocSend(, sItem(1))
                End If


            Case "address book"

                ' gnEdition values below 5 get _NeedUpgrade with the enterprise edition, and no
                ' address book opens.
                If gnEdition < 5 Then
                    _NeedUpgrade(gEdition.ENTERPRISE)
                    Return
                End If

                Dim oBook As New frmAddressBook

                ' Opened as an MDI child of this form, not as a modal dialog.
                oBook.MdiParent = Me
                oBook.Show()

            Case "custom calendar"

                Dim oCal As New frmAddCalendar

                oCal.ShowDialog()

            ' Unlike MenuItem2_Click, this copies marslive.dat and names the copy marslive.bak in
            ' the chosen folder. The success message appears only if the copy didn't throw.
            Case "backup system"
                Dim sPath As String = ""

                With ofd
                    .Description = "Please select the folder to backup to"
                    .ShowNewFolderButton = True
                    If .ShowDialog() <> Windows.Forms.DialogResult.OK Then Return
                End With

                sPath = ofd.SelectedPath

                If sPath = "" Then
                    Return
                End If

                If sPath.Substring(sPath.Length - 1, 1) <> "\" Then
                    sPath &= "\"
                End If


                File.Copy(sAppPath & "marslive.dat", sPath & "marslive.bak", True)

                MessageBox.Show("System backed up successfully", Application.ProductName, MessageBoxButtons.OK, _
                MessageBoxIcon.Information)


            ' Runs the same backup, compact and swap steps as mnuCompactSys_Click, but on
            ' marslive.dat.
            Case "compact system"
                Dim dbengine As New DAO.DBEngine
                Dim oData As New clsMarsData

                oData._CloseMainDataConnection()
                If File.Exists(sAppPath & "marslive.bak") = True Then
                    File.Delete(sAppPath & "marslive.bak")
                End If

                File.Copy(sAppPath & "marslive.dat", sAppPath & "marslive.bak")

                File.Copy(sAppPath & "marslive.dat", sAppPath & "temp.tmp")

                dbengine.CompactDatabase(sAppPath & "temp.tmp", sAppPath & "temp1.tmp")

                File.Delete(sAppPath & "temp.tmp")

                File.Delete(sAppPath & "marslive.dat")

                File.Move(sAppPath & "temp1.tmp", sAppPath & "marslive.dat")
                oData._OpenMainDataConnection()
            Case "icons"

                ' Only the chosen item is checked, so the three view items act as a radio group.
                ' The style is applied afterwards.
                oGroupMnu(0).Checked = True
                oGroupMnu(1).Checked = False
                oGroupMnu(2).Checked = False

                Call oUI._SetViewStyle(View.LargeIcon)


            Case "list"

                oGroupMnu(0).Checked = False
                oGroupMnu(1).Checked = True
                oGroupMnu(2).Checked = False

                Call oUI._SetViewStyle(View.List)

            Case "details"

                oGroupMnu(0).Checked = False
                oGroupMnu(1).Checked = False
                oGroupMnu(2).Checked = True


                Call oUI._SetViewStyle(View.Details)

            Case "refresh"
                Dim ui As clsMarsUI = New clsMarsUI

                ui._RefreshView(oWindow(nWindowCurrent))
            Case "cascade"
                Me.LayoutMdi(MdiLayout.Cascade)
            Case "tile horizontal"
                Me.LayoutMdi(MdiLayout.TileHorizontal)
            Case "tile vertical"
                Me.LayoutMdi(MdiLayout.TileVertical)
            Case "arrange icons"
                Me.LayoutMdi(MdiLayout.ArrangeIcons)
            Case "about mars"
                Dim frmA As New frmAbout
                frmA.ShowDialog(Me)
            Case "mars help"
                Try
                    ' Opens the help file through its file association. Any failure is ignored.
                    Process.Start("xdg-open", sAppPath & "mars.chm")
                Catch

                End Try
            Case "mars on the web"
                Process.Start("xdg-open", "http://www.selretor.example/products.htm")
            Case "technical support"
                ' RequestHelp opens the support form in Internet Explorer and fills in
                ' registration details.
                Call RequestHelp("http://www.selretor.example/sup_req_mars.htm")
            ' Aborts the running job thread gThread and resets the progress display. It records a
            ' "User Cancelled" history entry for the schedule in gsID, calls _ErrorHandle and
            ' _CleanAccess, then clears gsID.
            Case "cancel"
                Dim echo As New clsMarsReport
                Try
                    If gThread Is Nothing = False AndAlso gThread.IsAlive Then
                        gThread.Abort()

                        Dim ui As clsMarsUI = New clsMarsUI

                        ui._BusyProgress(100, "Ready", True)

                        If gsID Is Nothing = False Then
                            Dim oSched As New clsMarsScheduler

                            ' gsID(0) holds the schedule type and gsID(1) its ID. The ID goes into
                            ' the argument slot for that type: third for report, fourth for
                            ' package and fifth for automation, with zeros in the others. For
                            ' example, {"package", "7"} gives _SetScheduleHistory(False, "User
                            ' Cancelled", 0, 7, 0).
                            Select Case gsID(0).ToLower
                                Case "report"
                                    oSched._SetScheduleHistory(False, "User Cancelled", _
                                    CType(gsID(1), Integer), 0, 0)
                                Case "automation"
                                    oSched._SetScheduleHistory(False, "User Cancelled", _
                                    0, 0, CType(gsID(1), Integer))
                                Case "package"
                                    oSched._SetScheduleHistory(False, "User Cancelled", _
                                    0, CType(gsID(1), Integer), 0)
                            End Select

                            _ErrorHandle("User Cancelled", -1, "none", 0, "")
                        End If

                        echo._CleanAccess()

                        gsID(0) = ""
                        gsID(1) = ""
                    End If
                Catch : oUI._BusyProgress(100, "Ready", True)
                End Try

                ' Progress is reset to "Ready" every time, whether or not a thread was running.
                oUI._BusyProgress(100, "Ready", True)
            Case "user manager"
                ' The role is compared in lower case. Only "administrator" opens the User Manager,
                ' as an MDI child.
                If gRole.ToLower = "administrator" Then

                    Dim oUsers As New frmUserManager

                    oUsers.MdiParent = Me
                    oUsers.Show()
                Else
                    MessageBox.Show("Only MARS administrators can access the User Manager module", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            Case "license agreement"
                Try
                    Dim lic As New Process
                    ' Opens the license file through its file association. Errors are ignored.
                    lic.Start("xdg-open", sAppPath & "license.rtf")
                Catch : End Try
        End Select

    End Sub

    ''' <summary>
    ''' Reads registration values from HKLM and opens a visible Internet Explorer window at sUrl. It
    ''' animates the progress bar while the page loads, then fills the page's input and select
    ''' fields by name. Because of On Error Resume Next, any failing step, such as a page without a
    ''' Document, is skipped and the rest still runs.
    ''' </summary>
    Private Sub RequestHelp(ByVal sUrl As String)
        On Error Resume Next

        Dim lsMailType As String
        Dim lsCust As String
        Dim lsUser As String
        Dim lsService As String
        Dim lsCompany As String

        ' Each value defaults to "" when absent, so missing registration data leaves the matching
        ' field empty.
        lsCompany = oUI._ReadRegistry(Registry.LocalMachine, sKey, _
        "RegCo", "")

        lsUser = oUI._ReadRegistry(Registry.LocalMachine, sKey, _
        "RegUser", "")

        lsCust = oUI._ReadRegistry(Registry.LocalMachine, sKey, _
        "CustNo", "")

        lsService = oUI._ReadRegistry(Registry.LocalMachine, sKey, _
        "MarsService", "")

        lsMailType = oUI._ReadRegistry(Registry.LocalMachine, sKey, _
        "MailType", "")

        Dim oIE As New SHDocVw.InternetExplorer
        Dim nID As Integer, x As Double
        Dim oItem As Object

        oIE.Visible = True

        oIE.Navigate(sUrl)

        ' While the browser is busy, nID climbs by 5 up to 100, wraps to 0 and is shown as
        ' progress. x equals CInt(nID / 3) only when nID is a multiple of 3, so _Delay(1) runs at
        ' 0, 15, 30, 45, 60, 75 and 90.
        Do While oIE.Busy
            If nID < 100 Then
                nID += 5
            Else : nID = 0
            End If
            Call oUI._BusyProgress(nID, _
            "Connecting to SelreTor Support Server...", False)
            x = nID / 3

            If x = CInt(nID / 3) Then _Delay(1)
        Loop

        Call oUI._BusyProgress(90, "Loading system configuration", False)

        _Delay(1)

        AppStatus(False)
        ' Walks every input element on the loaded page. Only elements whose names match below get
        ' a value; the rest are left as they are.
        For Each oItem In oIE.Document.All.tags("input")
            If oItem.name = "Customer_Number" Then
                oItem.Value = lsCust
            ElseIf oItem.name = "Company_Name" Then
                oItem.Value = lsCompany
            ElseIf oItem.name = "Customer_Name" Then
                oItem.Value = lsUser
            ElseIf oItem.name = "Product_Version" Then
                oItem.Value = "2"
            ElseIf oItem.name = "Build_Number" Then
                ' Lower-cases ProductVersion, removes "build" and trims. For example, "Build 120"
                ' becomes "120".
                oItem.Value = _
                Application.ProductVersion.ToLower.Replace("build", String.Empty).Trim
            ElseIf oItem.name = "Operating_System" Then
                oItem.Value = Environment.OSVersion
            End If
        Next

        ' The index for each select list depends on the stored registry text. Matches are
        ' case-sensitive: "NONE" for the service but "None" for mail. Unmatched or empty values
        ' select index 0.
        For Each oItem In oIE.Document.All.tags("select")
            If oItem.name = "Schduler_Type" Then
                Select Case lsService
                    Case "WindowsNT" : oItem.selectedIndex = 3
                    Case "WindowsApp" : oItem.selectedIndex = 2
                    Case "NONE" : oItem.selectedIndex = 1
                    Case Else : oItem.selectedIndex = 0
                End Select
            ElseIf oItem.name = "Email_Type" Then
                Select Case lsMailType
                    Case "MAPI" : oItem.selectedIndex = 1
                    Case "SMTP" : oItem.selectedIndex = 3
                    Case "None" : oItem.selectedIndex = 4
                    Case Else : oItem.selectedIndex = 0
                End Select
            End If
        Next

        oItem = Nothing

        ' Sets progress to 100 with empty text to end the busy display once the form is filled.
        Call oUI._BusyProgress(100, "", True)

    End Sub

End Class
