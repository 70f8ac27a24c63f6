' Stand-in for SHDocVw (Internet Explorer automation). Internet Explorer is a host program: its window
' here is a plain one with an address box. Navigate, or an address entered in the box, opens the address
' with the system's default handler when the window is visible, then raises NavigateComplete2. Nothing is
' loaded here, so there is no page Document and the browser is never Busy.
Imports System.Windows.Forms

Namespace Global.SHDocVw

    ''' <summary>Only imported by the program.</summary>
    Public Enum ShellWindowTypeConstants
        SWC_BROWSER = 1
    End Enum

    Public Class InternetExplorer
        Public Event NavigateComplete2(pDisp As Object, ByRef URL As Object)

        Private ReadOnly window As New Form With {.Text = "Internet Explorer", .Width = 600, .Height = 80}
        Private ReadOnly box As New TextBox With {.Dock = DockStyle.Top}

        Public Sub New()
            window.Controls.Add(box)
            AddHandler box.KeyDown, Sub(sender, e) If e.KeyCode = Keys.Enter Then Navigate(box.Text)
        End Sub

        Public Property Visible As Boolean
            Get
                Return window.Visible
            End Get
            Set(value As Boolean)
                window.Visible = value
            End Set
        End Property

        Public ReadOnly Property Busy As Boolean = False

        Public ReadOnly Property Document As Object = Nothing

        Public Sub Navigate(URL As String)
            box.Text = URL
            If Visible Then Process.Start("xdg-open", URL)
            Dim address As Object = URL
            RaiseEvent NavigateComplete2(Me, address)
        End Sub
    End Class

End Namespace
