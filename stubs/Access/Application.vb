' Stand-in for Microsoft Access automation (the Access object library): Application, Reports, Report and the Ac* enums.
' MS Access is a host program; this plain stand-in works on the SQLite file that stands for the .mdb
' (its format is described at the top of stubs/DAO/Database.vb); its only window is a report's print
' preview, a list of the report's rows, shown when the application is visible.
Namespace Access

    Public Enum AcView
        acViewNormal = 0
        acViewDesign = 1
        acViewPreview = 2
    End Enum

    Public Enum AcObjectType
        acReport = 3
    End Enum

    Public Enum AcCloseSave
        acSaveNo = 2
    End Enum

    Public Enum AcOutputObjectType
        acOutputReport = 3
    End Enum

    Public Enum AcQuitOption
        acQuitSaveNone = 2
    End Enum

    Public Enum AcWindowMode
        acWindowNormal = 0
        acWindowHidden = 1
    End Enum

    Public Class Application
        Friend DatabasePath As String
        ' Reports opened in design or preview view and not closed yet; Reports(name) finds only these, as in Access.
        Friend ReadOnly OpenReports As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
        ' The print preview window, while one is open.
        Friend Preview As Windows.Forms.Form

        Public Sub New()
            DoCmd = New DoCmd(Me)
            Reports = New Reports(Me)
        End Sub

        Public ReadOnly Property DoCmd As DoCmd
        Public ReadOnly Property Reports As Reports
        ''' <summary>When True, a report opened in preview view is shown.</summary>
        Public Property Visible As Boolean

        ''' <summary>Opens the file (it must exist); SQLite has no password, so bstrPassword is not checked.</summary>
        Public Sub OpenCurrentDatabase(filepath As String, Exclusive As Boolean, bstrPassword As String)
            Call New DAO.DBEngine().OpenDatabase(filepath, Exclusive, False, ";PWD=" & bstrPassword)
            DatabasePath = filepath
        End Sub

        ''' <summary>A DAO Database on the open file, or Nothing when none is open.</summary>
        Public ReadOnly Property CurrentDb As DAO.Database
            Get
                If DatabasePath Is Nothing Then Return Nothing
                Return New DAO.DBEngine().OpenDatabase(DatabasePath, False, False, "")
            End Get
        End Property

        Public Sub CloseCurrentDatabase()
            DatabasePath = Nothing
            OpenReports.Clear()
            Preview?.Close()
            Preview = Nothing
        End Sub

        ''' <summary>Shows the report's rows (column names first) in a window, in place of any earlier preview.</summary>
        Friend Sub ShowPreview(reportName As String, rows As List(Of String()))
            Preview?.Close()
            Dim list As New Windows.Forms.ListView With {.Dock = Windows.Forms.DockStyle.Fill, .View = Windows.Forms.View.Details, .FullRowSelect = True}
            For Each col In rows(0)
                list.Columns.Add(col, 120)
            Next
            For Each row In rows.Skip(1)
                list.Items.Add(New Windows.Forms.ListViewItem(row))
            Next
            Preview = New Windows.Forms.Form With {.Text = reportName & " - Print Preview", .Width = 640, .Height = 480}
            Preview.Controls.Add(list)
            Preview.Show()
        End Sub

        ''' <summary>Closes the database. Design changes are never made here, so there is nothing to save.</summary>
        Public Sub Quit(Optional [Option] As AcQuitOption = AcQuitOption.acQuitSaveNone)
            CloseCurrentDatabase()
        End Sub
    End Class

    Public Class Reports
        Private ReadOnly _app As Application

        Friend Sub New(app As Application)
            _app = app
        End Sub

        Default Public ReadOnly Property Item(Index As String) As Report
            Get
                If Not _app.OpenReports.Contains(Index) Then
                    Throw New ArgumentException("The report name '" & Index & "' you entered is misspelled or refers to a report that isn't open or doesn't exist.")
                End If
                Return New Report(ReportData.RecordSource(_app, Index))
            End Get
        End Property
    End Class

    Public Class Report
        Public ReadOnly Property RecordSource As String

        Friend Sub New(recordSource As String)
            Me.RecordSource = recordSource
        End Sub
    End Class

End Namespace
