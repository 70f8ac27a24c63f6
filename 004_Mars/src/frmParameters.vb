#Region "Option Statements"

Option Strict On
Option Explicit On

#End Region

#Region "Imports Statements"

Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Drawing
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports DevExpress.XtraNavBar
Imports DevExpress.Utils

#End Region
Public Class frmParameters
    Inherits System.Windows.Forms.Form

    Dim oData As New clsMarsData
    ''' <summary>
    ''' Set only by the Cancel button; _SetParameters reads it after ShowDialog returns to decide
    ''' whether to save, so closing through OK leaves it False and the values are written.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Holds the report ID passed to _SetParameters so that the dynamic-query picker in cmdDB_Click
    ''' can use it while the dialog is open.
    ''' </summary>
    Dim nID As Integer
    Dim oError As New ErrorProvider

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' sParName, sParValue and sParType are parallel arrays indexed by list item position; the
    ''' caller fills all three with matching lengths before calling _SetParameters, and sParValue is
    ''' edited in place and returned.
    ''' </summary>
    Public sParName() As String
    Public sParValue() As String
    Public sParType() As String
    ''' <summary>
    ''' Chooses which picker supplies database values: frmDynamicParameter or frmInserter when True,
    ''' frmDataItems when False.
    ''' </summary>
    Public isDynamic As Boolean = False

    Private Sub frmParameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
        Try
            ' Load runs inside ShowDialog, after the list is filled, so this selects the first
            ' parameter and shows its value; the empty Catch covers an empty list.
            lsvParameters.Items(0).Selected = True
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Fills the list, shows the dialog modally, and on OK replaces every stored row for the report
    ''' with one row per parameter; on cancel it returns Nothing and writes nothing.
    ''' </summary>
    Public Function _SetParameters(Optional ByVal nReportID As Integer = 99999) As String()
        Dim sCols As String
        Dim sVals As String
        Dim SQL As String
        Dim I As Integer
        Dim oItem As ListViewItem
        Dim n As Integer

        ' Or evaluates both tests; sParType is not checked here and is read by index in the loop
        ' below.
        If sParName Is Nothing Or sParValue Is Nothing Then
            _ErrorHandle("Parameter arrays not initialised", -101, _
            "frmParameters._SetParameters", 0, "")
            Return Nothing
        End If

        nID = nReportID

        For I = 0 To sParName.GetUpperBound(0)
            oItem = New ListViewItem
            oItem.Text = sParName(I)
            oItem.Tag = sParType(I)

            'grab param type for each name

            lsvParameters.Items.Add(oItem)

        Next

        ' Blocks until the form closes, while the event handlers below write the user's edits into
        ' sParValue.
        Me.ShowDialog()

        If UserCancel = True Then Return Nothing

        sCols = "ParID,ReportID,ParName,ParValue,ParType"

        ' Clearing the report's rows first means saving twice replaces the values instead of
        ' adding duplicate rows.
        oData._WriteData("DELETE FROM ReportParameter WHERE ReportID=" & nReportID)

        For n = 0 To sParValue.GetUpperBound(0)

            ' ParID is _CreateDataID plus the loop index, so if it returns 500 when n is 2 the row
            ' gets 502; name and value go through SQLPrepare and are quoted, while ParType is
            ' inserted unquoted as a numeric code.
            sVals = oData._CreateDataID + n & _
            "," & nReportID & ",'" & _
            SQLPrepare(sParName(n)) & "','" & _
            SQLPrepare(sParValue(n)) & "'," & sParType(n)

            SQL = "INSERT INTO ReportParameter (" & sCols & ") " & _
            "VALUES(" & sVals & ")"

            oData._WriteData(SQL)

        Next

        Return sParValue

    End Function

    Private Sub txtValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue.TextChanged
        If lsvParameters.SelectedItems.Count = 0 Then Exit Sub
        ' Without a selection the edit has no slot to go into and is dropped.
        sParValue(lsvParameters.SelectedItems(0).Index) = txtValue.Text
    End Sub

    Private Sub lsvParameters_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvParameters.SelectedIndexChanged
        If lsvParameters.SelectedItems.Count = 0 Then Exit Sub
        ' Setting Text raises TextChanged, which writes the same value straight back into the same
        ' slot.
        txtValue.Text = sParValue(lsvParameters.SelectedItems(0).Index)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    Private Sub cmdDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDB.Click
        If isDynamic = True Then
            Dim oDyn As New frmDynamicParameter
            Dim sParam As String

            ' Passes the selected parameter's name and the stored report ID; an empty result
            ' leaves the current text alone.
            If lsvParameters.SelectedItems.Count = 0 Then Exit Sub
            sParam = oDyn._AddParameterDynamicQuery(lsvParameters.SelectedItems(0).Text, nID)

            If sParam.Length > 0 Then
                txtValue.Text = sParam
            End If
        Else
            Dim oItem As New frmDataItems
            Dim sItem As String

            sItem = oItem._GetDataItem

            If sItem.Length > 0 Then
                txtValue.Text = sItem
            End If
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Leaves UserCancel False, so _SetParameters goes on to save.
        Me.Close()
    End Sub

    Private Sub frmParameters_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        oError.Dispose()
    End Sub

    Private Sub txtValue_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtValue.Validating
        Dim IsValid As Boolean

        ' Values wrapped in [ ] or < > skip the type check entirely.
        If txtValue.Text.StartsWith("[") And _
        txtValue.Text.EndsWith("]") = True Then
            Exit Sub
        ElseIf txtValue.Text.StartsWith("<") And _
        txtValue.Text.EndsWith(">") = True Then
            Exit Sub
        Else
            If lsvParameters.SelectedItems.Count = 0 Then Exit Sub

            ' The stored type code is compared against DAO.DataTypeEnum; a code matching none of
            ' the cases leaves IsValid False, so the error is shown.
            Select Case CInt(sParType(lsvParameters.SelectedItems(0).Index))
                'string
                Case DAO.DataTypeEnum.dbMemo, _
                DAO.DataTypeEnum.dbText, DAO.DataTypeEnum.dbChar
                    IsValid = True
                    'date
                Case DAO.DataTypeEnum.dbDate, _
                DAO.DataTypeEnum.dbTimeStamp, DAO.DataTypeEnum.dbTime
                    Try
                        ' Date.Parse follows the current culture, so which date texts pass depends
                        ' on the machine's regional settings.
                        Date.Parse(txtValue.Text)
                        IsValid = True
                    Catch ex As Exception
                        IsValid = False
                    End Try

                'numeric
                Case DAO.DataTypeEnum.dbBigInt, _
                DAO.DataTypeEnum.dbBinary, _
                DAO.DataTypeEnum.dbLongBinary, _
                DAO.DataTypeEnum.dbCurrency, _
                DAO.DataTypeEnum.dbLong, _
                DAO.DataTypeEnum.dbNumeric, _
                DAO.DataTypeEnum.dbDecimal, _
                DAO.DataTypeEnum.dbFloat, _
                DAO.DataTypeEnum.dbDouble, DAO.DataTypeEnum.dbInteger

                    ' Every numeric type, including dbDouble and dbCurrency, is checked with
                    ' Double.Parse, so "42" and "3.5" both pass.
                    Try
                        Double.Parse(txtValue.Text)
                        IsValid = True
                    Catch ex As Exception
                        IsValid = False
                    End Try

            End Select

            ' e.Cancel is never set, so the error icon is shown but focus may still leave the box.
            If IsValid = False Then
                oError.SetError(txtValue, "The value you have entered does not match " & _
                "the selected parameter type. Please enter a valid value")

            Else
                oError.SetError(txtValue, String.Empty)
            End If
        End If

    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        txtValue.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        txtValue.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        txtValue.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        txtValue.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' Removes only the selected text, leaving the rest of the value in place.
        txtValue.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        txtValue.SelectAll()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' Any error from the constants picker skips the assignment, leaving the text unchanged.
        On Error Resume Next
        Dim oInsert As New frmInserter

        txtValue.SelectedText = oInsert.GetConstants
    End Sub


    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next
        ' This local oData hides the class-level clsMarsData field within this handler.
        Dim oData As frmDataItems
        Dim oInsert As frmInserter
        ' The non-dynamic case uses the data-item picker; the dynamic case lists fields from the
        ' global gTables through the connection gsCon.
        If isDynamic = False Then
            oData = New frmDataItems
            txtValue.SelectedText = oData._GetDataItem
        Else
            oInsert = New frmInserter
            txtValue.SelectedText = oInsert.GetDatabaseField(gTables, gsCon)
        End If
    End Sub


    ''' <summary>
    ''' Does nothing; the insert menu is opened from cmdInsert_MouseUp instead.
    ''' </summary>
    Private Sub cmdInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert.Click

    End Sub

    Private Sub cmdInsert_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInsert.MouseUp
        Try
            ' Mouse coordinates are relative to the button, so the menu opens where it was
            ' clicked.
            mnuSubInsert.Show(cmdInsert, New Point(e.X, e.Y))
        Catch : End Try
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        ' The button's submenu reuses the text box context-menu handlers, so both menus insert the
        ' same way.
        MenuItem2_Click(sender, e)
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        mnuDatabase_Click(sender, e)
    End Sub
End Class
