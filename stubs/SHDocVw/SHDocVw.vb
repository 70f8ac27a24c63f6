' Stand-in for SHDocVw (Internet Explorer automation). Internet Explorer is a host program: Navigate
' opens the address with the system's default handler when the window is to be visible, then raises
' NavigateComplete2. Nothing is loaded here, so there is no page Document and the browser is never Busy.

Namespace Global.SHDocVw

    ''' <summary>Only imported by the program.</summary>
    Public Enum ShellWindowTypeConstants
        SWC_BROWSER = 1
    End Enum

    Public Class InternetExplorer
        Public Event NavigateComplete2(pDisp As Object, ByRef URL As Object)

        Public Property Visible As Boolean

        Public ReadOnly Property Busy As Boolean = False

        Public ReadOnly Property Document As Object = Nothing

        Public Sub Navigate(URL As String)
            If Visible Then Process.Start("xdg-open", URL)
            Dim address As Object = URL
            RaiseEvent NavigateComplete2(Me, address)
        End Sub
    End Class

End Namespace
