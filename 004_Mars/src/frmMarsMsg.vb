Imports Microsoft.Win32

Public Class frmMarsMsg
    Inherits System.Windows.Forms.Form
    
    Private Sub frmMarsMsg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Sets the message and caption, shows the form modally, then records the opt-out if the box
    ''' was ticked.
    ''' </summary>
    Function _ShowMsg(ByVal sMsg As String, _
    ByVal sParamKey As String, _
    Optional ByVal nWidth As Int32 = 376, _
    Optional ByVal nHeight As Int32 = 256, _
    Optional ByVal sCaption As String = "MARS") As Object
         
        lblMsg.Text = sMsg
        Me.Text = sCaption

        ' Blocks until OK closes the form, so the checkbox is read only after the user has
        ' decided.
        Me.ShowDialog()

        Dim sKey As String = "Software\SelreTor\" & Application.ProductName

        If chkNeverAgain.Checked Then
            Dim oUI As New clsMarsUI

            ' Writes "0" under sParamKey in the product's machine-wide key.
            oUI._SaveRegistry(Registry.LocalMachine, sKey, sParamKey, "0")

        End If

    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Closing ends ShowDialog and hands control back to _ShowMsg.
        Me.Close()

    End Sub
End Class
