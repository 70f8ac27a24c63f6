Public Class frmTaskMaster
    Dim UserCancel As Boolean

	''' <summary>
	''' Builds the empty dialog; the designer sets only its size, font and title.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

End Class
