Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>
''' Backup Contacts: the ticked contact folders go to FILE_PATH\sm005.dat, one EntryID a line, and
''' AutoBackup.exe writes their contacts to a CSV file.
''' </summary>
Public Class Backup

    Private Sub Backup_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            txtPath.Text = ConfigOpt.GetOption("DirPath", "")
            For Each oStore As Outlook.MAPIFolder In olNs.Folders
                Dim node As TreeNode = trvFolders.Nodes.Add(oStore.Name)
                node.Tag = ""
                LoadContactFolders(oStore, node)
                node.ExpandAll()
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub LoadContactFolders(ByVal pFolder As Outlook.MAPIFolder, ByVal pNode As TreeNode)
        For Each s As Outlook.MAPIFolder In pFolder.Folders
            If s.DefaultItemType = Outlook.OlItemType.olContactItem Then
                Dim child As TreeNode = pNode.Nodes.Add(s.Name)
                child.Tag = s.EntryID
                LoadContactFolders(s, child)
            End If
        Next
    End Sub

    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Using dlg As New FolderBrowserDialog
            dlg.SelectedPath = txtPath.Text
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtPath.Text = dlg.SelectedPath
        End Using
    End Sub

    Private Sub btnBackup_Click(sender As Object, e As EventArgs) Handles btnBackup.Click
        Try
            Dim sFolders As New System.Text.StringBuilder
            For Each node As TreeNode In GetAllNodes(trvFolders)
                If node.Checked AndAlso CStr(node.Tag) <> "" Then sFolders.Append(node.Tag).Append(vbCrLf)
            Next
            IO.File.WriteAllText(FILE_PATH & "\sm005.dat", sFolders.ToString)
            ConfigOpt.SetOption("DirPath", txtPath.Text)
            ConfigOpt.Store()
            System.Diagnostics.Process.Start(IO.Path.Combine(GetApplicationPath(), "AutoBackup.exe"))
            Close()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Close()
    End Sub
End Class
