Imports Microsoft.Win32


Public Class ucRegistryBrowser
    Inherits System.Windows.Forms.UserControl
    
    ''' <summary>
    ''' Loads a node's child keys the first time it is selected. The node's full tree path decides
    ''' which hive and which key to read, and one child node is added per subkey name.
    ''' </summary>
    Private Sub tvRegistry_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvRegistry.AfterSelect
        ' A failing statement stops the load; the handler at the end resets the progress report
        ' and tells the user why the key could not be read.
        On Error GoTo ErrHandler
        Dim oItem As TreeNode
        Dim oSubs As Object
        Dim oHive As RegistryKey
        Dim MainKey As TreeNode
        Dim g As Integer
        Dim ui As New clsMarsUI
        Dim sFullPath As String
        Dim smainKey As String
        Dim sKey As String
        Dim oParentKey As RegistryKey

        g = 0

        MainKey = tvRegistry.SelectedNode

        ' Drops the root label from the shown path, e.g. My Computer\HKEY_CURRENT_USER\Software
        ' becomes HKEY_CURRENT_USER\Software.
        lblPath.Text = MainKey.FullPath.Replace("My Computer\", "")

        Select Case MainKey.Text.ToLower
            Case "hkey_local_machine"
                oHive = Registry.LocalMachine

                ' A node that already has children was loaded before, so reselecting it adds no
                ' duplicates and leaves its expanded state alone.
                If MainKey.Nodes.Count > 0 Then Exit Sub

                For Each oSubs In oHive.GetSubKeyNames
                    oItem = New TreeNode
                    oItem.ImageIndex = 1
                    oItem.SelectedImageIndex = 1
                    oItem.Text = oSubs
                    MainKey.Nodes.Add(oItem)

                    g += 1

                    ' The percentage is the share of names added so far, e.g. 3 of 12 subkeys
                    ' gives 25.
                    Dim iProgress As Integer = CInt((g / oHive.GetSubKeyNames.Length) * 100)
                    ui._BusyProgress(iProgress, "Opening key...", False)
                Next

                oHive.Close()
            Case "hkey_current_user"
                oHive = Registry.CurrentUser

                If MainKey.Nodes.Count > 0 Then Exit Sub

                For Each oSubs In oHive.GetSubKeyNames
                    oItem = New TreeNode
                    oItem.ImageIndex = 1
                    oItem.SelectedImageIndex = 1
                    oItem.Text = oSubs
                    MainKey.Nodes.Add(oItem)

                    g += 1

                    Dim iProgress As Integer = CInt((g / oHive.GetSubKeyNames.Length) * 100)
                    ui._BusyProgress(iProgress, "Opening key...", False)
                Next

                oHive.Close()
            ' The root node has no registry key to read, so control falls through to the expand.
            Case "my computer"

            Case Else
                If MainKey.Nodes.Count > 0 Then Exit Sub

                ' Registry key names ignore case, so the lowercased path still opens the right
                ' key.
                sFullPath = MainKey.FullPath.ToLower

                ' The second path segment is the hive, e.g. my
                ' computer\hkey_local_machine\software\x gives hkey_local_machine.
                smainKey = sFullPath.Split("\"c)(1).ToLower

                If smainKey = "hkey_local_machine" Then
                    ' Removing the root and hive prefix leaves the path relative to the hive, as
                    ' OpenSubKey expects.
                    sKey = sFullPath.Replace("my computer\hkey_local_machine\", "")

                    oParentKey = Registry.LocalMachine.OpenSubKey(sKey)

                    For Each oSubs In oParentKey.GetSubKeyNames
                        oItem = New TreeNode
                        oItem.ImageIndex = 1
                        oItem.SelectedImageIndex = 1
                        oItem.Text = oSubs
                        MainKey.Nodes.Add(oItem)

                        g += 1

                        Dim iProgress As Integer = CInt((g / oParentKey.GetSubKeyNames.Length) * 100)
                        ui._BusyProgress(iProgress, "Opening key...", False)
                    Next

                    oParentKey.Close()
                ElseIf smainKey = "hkey_current_user" Then
                    sKey = sFullPath.Replace("my computer\hkey_current_user\", "")

                    oParentKey = Registry.CurrentUser.OpenSubKey(sKey)

                    For Each oSubs In oParentKey.GetSubKeyNames
                        oItem = New TreeNode
                        oItem.ImageIndex = 1
                        oItem.SelectedImageIndex = 1
                        oItem.Text = oSubs
                        MainKey.Nodes.Add(oItem)

                        g += 1

                        Dim iProgress As Integer = CInt((g / oParentKey.GetSubKeyNames.Length) * 100)
                        ui._BusyProgress(iProgress, "Opening key...", False)
                    Next

                    oParentKey.Close()
                End If
        End Select

        MainKey.Expand()
        ' Resets the progress report once loading is finished.
        ui._BusyProgress(0, "Ready", True)
        Exit Sub
ErrHandler:
        ui._BusyProgress(0, "Ready", True)
        System.Windows.Forms.MessageBox.Show(Err.Description, "Registry", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
    End Sub

End Class
