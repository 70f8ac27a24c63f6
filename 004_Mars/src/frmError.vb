#Region "Option Statements"
Option Strict Off
Option Explicit On
#End Region

#Region "Imports Statements"
Imports System.Windows.Forms
#End Region

#Region "Class Declaration"
Partial Public Class frmError
    Inherits System.Windows.Forms.Form

#Region "Form Code"
    Private Sub frmError_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub
    ''' <summary>
    ''' Builds one plain-text block from the read-only fields and puts it on the clipboard,
    ''' replacing whatever was there.
    ''' </summary>
    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        Dim data As System.Windows.Forms.DataObject
        Dim text As String

        'I'm putting the contents of the fields into the clipboard. I'm using a dataobject type so 
        'that I can use the setdataobject method to put the value on the clipboard.

        data = New System.Windows.Forms.DataObject

        ' Each field takes one line with a label and ends with a newline; the suggested fix in
        ' txtFix is not part of the copied text.
        text = "Error Number: " & txtErrorNumber.Text & System.Environment.NewLine & _
        "Module Name: " & txtModuleName.Text & System.Environment.NewLine & _
        "Line Number: " & txtLineNumber.Text & System.Environment.NewLine & _
        "Error Description: " & txtErrorDesc.Text & System.Environment.NewLine

        data.SetData(System.Windows.Forms.DataFormats.Text, text)
        System.Windows.Forms.Clipboard.SetDataObject(data)
    End Sub
    Public Sub _ShowError(ByVal nError As Long, ByVal sModule As String, ByVal sDesc As String, Optional ByVal sLine As String = "Unavailable", Optional ByVal sFix As String = "Unavailable")
        ' With Option Strict Off, the Long converts implicitly to its decimal text, so 1004
        ' shows as "1004".
        txtErrorNumber.Text = nError
        txtModuleName.Text = sModule
        txtLineNumber.Text = sLine
        txtErrorDesc.Text = sDesc
        txtFix.Text = sFix

        Beep()

        ' Fields are filled before this call because ShowDialog blocks until the dialog
        ' closes, with oMain as owner.
        ShowDialog(oMain)
    End Sub

    ''' <summary>
    ''' Closing the modal form ends the ShowDialog call, so control returns to the caller of
    ''' _ShowError.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
#End Region

End Class
#End Region
