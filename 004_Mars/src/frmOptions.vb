#Region "Imports"
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Data.SqlClient
#End Region

Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The oUI and oMsg helpers are field initializers, so VB creates them after MyBase.New and
    ''' before InitializeComponent runs; each form instance gets its own pair.
    ''' </summary>
    Dim oUI As New clsMarsUI
    Dim oMsg As New clsMarsMessaging
    ''' <summary>
    ''' Settings are read and written under HKEY_LOCAL_MACHINE rather than the current user, so one
    ''' set of values is shared by every account on the machine, and writing usually needs
    ''' administrative rights.
    ''' </summary>
    Dim oReg As RegistryKey = Registry.LocalMachine
    ''' <summary>
    ''' The subkey path is fixed text followed by Application.ProductName, so the product name in
    ''' the assembly attributes decides which key is used; a build with a different product name
    ''' reads and writes a separate key and will not see existing settings.
    ''' </summary>
    Dim sKey As String = "Software\SelreTor\" & Application.ProductName

    ''' <summary>
    ''' A form-level string so its value survives between handler calls; it starts empty for each
    ''' new form instance.
    ''' </summary>
    Private sSMTPErr As String = ""

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent must run before any control is touched, because every WithEvents control
    ''' field below stays Nothing until it creates and assigns them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing flag is True only when Dispose is called from code; when the finalizer
        ' runs, the flag is False and managed objects such as the component container must be left
        ' alone.
        If disposing Then
            ' The components container can be Nothing when the designer adds no components that
            ' need it, so it is checked before disposing.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call always runs, whatever the flag, so the form's window handle and base
        ' resources are released in both paths.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents grpGeneral As System.Windows.Forms.GroupBox
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    ''' <summary>
    ''' The navigation control and its items are declared WithEvents, so link-click handlers can
    ''' attach to them with Handles clauses.
    ''' </summary>
    Friend WithEvents NavBarControl1 As DevExpress.XtraNavBar.NavBarControl
    Friend WithEvents NavBarItem1 As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents NavBarGroup2 As DevExpress.XtraNavBar.NavBarGroup
    Friend WithEvents navGeneral As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents navMessaging As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents navScheduling As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents navHouseKeeping As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents navUserDefaults As DevExpress.XtraNavBar.NavBarItem
    Friend WithEvents grpMessaging As System.Windows.Forms.GroupBox
    Friend WithEvents grpScheduling As System.Windows.Forms.GroupBox
    Friend WithEvents grpHouseKeeping As System.Windows.Forms.GroupBox
    Friend WithEvents grpUserDefaults As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' These two group boxes hold separate sets of mail settings, one for SMTP delivery and one for
    ''' a MAPI profile.
    ''' </summary>
    Friend WithEvents grpSMTP As System.Windows.Forms.GroupBox
    Friend WithEvents grpMAPI As System.Windows.Forms.GroupBox
    Friend WithEvents cmdMailTest As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdClearSettings As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chkThreading As System.Windows.Forms.CheckBox
    Friend WithEvents txtErrorAlertWho As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The ofd field is declared as a FolderBrowserDialog, not a file dialog, so what it returns is
    ''' a folder path in SelectedPath.
    ''' </summary>
    Friend WithEvents ofd As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents optErrorLog As System.Windows.Forms.RadioButton
    Friend WithEvents optErrorMail As System.Windows.Forms.RadioButton
    Friend WithEvents optErrorBoth As System.Windows.Forms.RadioButton
    Friend WithEvents txtCustomerNo As System.Windows.Forms.TextBox
    Friend WithEvents txtSMTPUserID As System.Windows.Forms.TextBox
    Friend WithEvents txtSMTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtSMTPServer As System.Windows.Forms.TextBox
    Friend WithEvents txtSMTPSenderAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtSMTPSenderName As System.Windows.Forms.TextBox
    Friend WithEvents txtMAPIPassword As System.Windows.Forms.TextBox
    Friend WithEvents cmbMAPIProfile As System.Windows.Forms.ComboBox
    Friend WithEvents chkEmailRetry As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbMailType As System.Windows.Forms.ComboBox
    Friend WithEvents cmdServiceApply As System.Windows.Forms.Button
    Friend WithEvents txtWinDomain As System.Windows.Forms.TextBox
    Friend WithEvents txtWinUser As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtWinPassword As System.Windows.Forms.TextBox
    Friend WithEvents optNoScheduling As System.Windows.Forms.RadioButton
    Friend WithEvents ep As System.Windows.Forms.ErrorProvider
    Friend WithEvents optBackgroundApp As System.Windows.Forms.RadioButton
    Friend WithEvents optNTService As System.Windows.Forms.RadioButton
    Friend WithEvents cmdServiceStart As System.Windows.Forms.Button
    Friend WithEvents cmbAgedValue As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents cmdTempFolder As System.Windows.Forms.Button
    Friend WithEvents txtTempFolder As System.Windows.Forms.TextBox
    Friend WithEvents cmdRegister As System.Windows.Forms.Button
    Friend WithEvents cmdPurge As System.Windows.Forms.Button
    Friend WithEvents lsvComponents As System.Windows.Forms.ListView
    Friend WithEvents txtDefaultEmail As System.Windows.Forms.TextBox
    Friend WithEvents cmbPollInt As System.Windows.Forms.ComboBox
    Friend WithEvents grpNTService As System.Windows.Forms.GroupBox
    Friend WithEvents grpServices As System.Windows.Forms.GroupBox
    Friend WithEvents cmbAgedUnit As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAlertWho As System.Windows.Forms.Button
    ''' <summary>
    ''' The SMTP timeout is a ComboBox like the poll interval and aged-value fields, so its text can
    ''' be typed or picked from a list.
    ''' </summary>
    Friend WithEvents cmbSMTPTimeout As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtSig As System.Windows.Forms.TextBox
    Friend WithEvents txtDefSubject As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' mnuContacts is the older ContextMenu type, which holds MenuItem entries such as mnuMAPI and
    ''' mnuMARS rather than ToolStrip items.
    ''' </summary>
    Friend WithEvents mnuContacts As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuMAPI As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMARS As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' oSMTP is declared without New, so it stays Nothing until code assigns an instance; any
    ''' Handles-clause handlers receive events only from the instance currently held, and
    ''' reassigning the field moves them to the new object.
    ''' </summary>
    Private WithEvents oSMTP As vbSendMail.clsSendMail
#End Region

End Class
