Public Class frmMAPIType

    ''' <summary>
    ''' Set by the Cancel button, or by MAPISetup when the dialog closes without OK, and read by MAPISetup after the dialog closes; MAPISetup
    ''' clears it again, so a reused instance starts out not cancelled.
    ''' </summary>
    Private isCancel As Boolean
    Private oUI As New clsMarsUI
    Private oReg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
    Private sKey As String = "Software\SelreTor\" & Application.ProductName
    ''' <summary>
    ''' Holds "Single" or "Server" and is set only when a combo item is picked. MAPISetup saves it
    ''' to the registry.
    ''' </summary>
    Private MAPIType As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmMAPIType_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sToolTip As String
        Dim snewline As String = Environment.NewLine

        FormatForWinXP(Me)

        sToolTip = "To obtain your MAPI alias:" & snewline & _
            "- Go into into control panels" & snewline & _
            "- Double-click 'Mail' to open it" & snewline & _
            "- Click the 'Email Accounts' button" & snewline & _
            "- Select 'View or change existing email accounts'" & snewline & _
            "- Click  'Next' button" & snewline & _
            "- Select your Microsoft Exchange Server account" & snewline & _
        "- Click  'Change' button" & snewline & _
            "- Your MAPI alias is in the field called 'User Name'"

        Me.ToolTip1.SetToolTip(Me.txtAlias, sToolTip)

        sToolTip = "To obtain your Microsoft Exchange Server name:" & snewline & _
            "- Go into into control panels" & snewline & _
            "- Double-click 'Mail' to open it" & snewline & _
            "- Click the 'Email Accounts' button" & snewline & _
            "- Select 'View or change existing email accounts'" & snewline & _
            "- Click 'Next' button" & snewline & _
            "- Select your Microsoft Exchange Server account" & snewline & _
            "- Click 'Change' button" & snewline & _
            "- Your MS Exchange server name is in the field called 'Microsoft Exchange Server'"

        Me.ToolTip1.SetToolTip(Me.txtServer, sToolTip)

        ' Fills the Exchange fields with the values MAPISetup last saved. The combo is not filled,
        ' so OK stays disabled until a type is chosen again.
        Me.txtAlias.Text = oUI._ReadRegistry(oReg, sKey, "MAPIAlias", "")
        Me.txtServer.Text = oUI._ReadRegistry(oReg, sKey, "MAPIServer", "")
    End Sub

    Private Sub cmbMapiType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMapiType.SelectedIndexChanged
        ' These tests must match the designer's item text exactly, or neither branch runs and OK
        ' stays as it was.
        If cmbMapiType.Text = "Stand-Alone Outlook" Then
            Me.grpExchange.Visible = False
            ' Stand-Alone collapses the form to 112 so the Exchange group, which spans 48 to 200,
            ' is hidden. Exchange grows it to 224 so the whole group fits.
            Me.Height = 112
            MAPIType = "Single"
            Me.cmdOK.Enabled = True
        ElseIf cmbMapiType.Text = "Exchange Server" Then
            Me.grpExchange.Visible = True
            Me.Height = 224
            MAPIType = "Server"
            ' In Exchange mode, OK stays disabled until Verify logs on successfully. Switching
            ' back to Stand-Alone enables it again.
            Me.cmdOK.Enabled = False
        End If
    End Sub

    Private Sub cmdVerify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVerify.Click
        ' A failed Logon does not throw here. It leaves Err set, and the branch below reads Err to
        ' choose which message to show.
        On Error Resume Next
        Dim oSession As New MAPI.Session

        With oSession
            ' The last argument joins server and alias with CRLF; for example, server "srv" and
            ' alias "user" give "srv" & vbCrLf & "user".
            .Logon(Global.System.Reflection.Missing.Value, Global.System.Reflection.Missing.Value, _
                    Global.System.Reflection.Missing.Value, True, True, True, txtServer.Text & vbCrLf & txtAlias.Text)

            If Err.Number = 0 Then
                MessageBox.Show("MAPI test completed successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.cmdOK.Enabled = True
            Else
                MessageBox.Show("MAPI test failed with the following reason:" & vbCrLf & _
                "Error Message: " & Err.Description & vbCrLf & _
                "Error Number: " & Err.Number, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Me.cmdOK.Enabled = False
            End If

            .Logoff()
        End With
    End Sub
    Public Function MAPISetup() As Boolean

        ' Blocks until the form closes, through Close in cmdOK_Click or through the Cancel
        ' button's DialogResult.
        If Me.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then isCancel = True

        If isCancel = True Then
            isCancel = False
            Return False
        Else
            ' Runs only when the dialog was not cancelled, and saves all three values together.
            oUI._SaveRegistry(oReg, sKey, "MAPIAlias", Me.txtAlias.Text)
            oUI._SaveRegistry(oReg, sKey, "MAPIServer", Me.txtServer.Text)
            oUI._SaveRegistry(oReg, sKey, "MAPIType", MAPIType)
            Return True
        End If
    End Function
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Records the cancel for MAPISetup. The button's DialogResult is what closes the modal
        ' form.
        isCancel = True
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Closing ends ShowDialog, and MAPISetup then saves the settings.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
