Imports Microsoft.Win32
Imports DevExpress.XtraNavBar
Imports System.Drawing.Drawing2D

Partial Public Class frmDestinationSelect
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call. On the finalizer path
        ' disposing is False, and other managed objects must not be touched because they may
        ' already have been finalized.
        If disposing Then
            ' The container stays Nothing when the form holds no designer components, so this
            ' check avoids a NullReferenceException during disposal.
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        ' The base call runs whatever the value of disposing, so the window handle and the child
        ' controls are always released after the components container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control is declared WithEvents so that Handles clauses can bind to it. Assigning a new
    ''' control to one of these fields moves those handlers to the new instance and detaches them
    ''' from the old one.
    ''' </summary>
    Friend WithEvents txtDirectory As System.Windows.Forms.TextBox
    Friend WithEvents txtFTPDir As System.Windows.Forms.TextBox
    Friend WithEvents mnuSignature As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDefSubject As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents grpEmail As System.Windows.Forms.GroupBox
    Friend WithEvents cmdTo As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents grpPrinter As System.Windows.Forms.GroupBox
    Friend WithEvents txtCC As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A ListView shows its ColumnHeader objects, such as ColumnHeader3 and ColumnHeader4, only
    ''' when its View property is Details. In other views the columns exist but are not drawn.
    ''' </summary>
    Friend WithEvents lsvPrinters As System.Windows.Forms.ListView
    Friend WithEvents cmdCC As System.Windows.Forms.Button
    Friend WithEvents cmdAddPrinter As System.Windows.Forms.Button
    Friend WithEvents txtBCC As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmdBcc As System.Windows.Forms.Button
    ''' <summary>
    ''' SelectedItem is Nothing while no entry is chosen, which includes the case of an empty list,
    ''' so it must be checked before its text is used.
    ''' </summary>
    Friend WithEvents cmbPrinters As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAttach As System.Windows.Forms.Button
    Friend WithEvents cmdRemovePrinter As System.Windows.Forms.Button
    Friend WithEvents txtAttach As System.Windows.Forms.TextBox
    Friend WithEvents grpFile As System.Windows.Forms.GroupBox
    Friend WithEvents txtFTPUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtMsg As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents grpFTP As System.Windows.Forms.GroupBox
    Friend WithEvents txtFTPServer As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmdFTPTest As System.Windows.Forms.Button

#End Region

    ''' <summary>
    ''' Field initializers in Visual Basic run right after MyBase.New and before the rest of the
    ''' constructor. This object therefore already exists when InitializeComponent runs, and it
    ''' lives for the whole form instance.
    ''' </summary>
    Private oData As New clsMarsData
    ''' <summary>
    ''' Boolean fields start False for every new instance of the form, and the same holds for
    ''' Dynamic and Package below.
    ''' </summary>
    Private UserCancel As Boolean
    ''' <summary>
    ''' Holds Nothing until it is assigned, so any code that reads it must handle the case where no
    ''' text box has been chosen yet.
    ''' </summary>
    Private oField As TextBox
    Private Dynamic As Boolean
    Private Package As Boolean

End Class
