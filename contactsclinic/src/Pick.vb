Option Compare Text
Imports VB = Microsoft.VisualBasic
Imports Outlook = Microsoft.Office.Interop.Outlook

Public Class Pick
    Public Enum enuItemType
        olMailItem = 0
        All = 1
        olContactItem = 2
    End Enum
    Dim mImageKey As String
    Dim mbolOmitRootFolders As Boolean
    Dim enuItemIndex As enuItemType

    ''' <summary>
    ''' The callers' FormClosed, which clears their reference to the picker. It is raised when the
    ''' picker closes without a choice, and after Ok only when the caller, having read the folder,
    ''' closes the picker.
    ''' </summary>
    Public Shadows Event FormClosed As FormClosedEventHandler

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        ' The base also gives the other windows back (under Mono).
        MyBase.OnFormClosed(e)
        If lblOk.Tag <> "1" Then RaiseEvent FormClosed(Me, e)
    End Sub

    Private Sub Pick_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        If lblOk.Tag = "1" Then RaiseEvent FormClosed(Me, New FormClosedEventArgs(CloseReason.UserClosing))
    End Sub

    Private Sub lblCancel_Click(sender As Object, e As EventArgs) Handles lblCancel.Click
        lblOk.Tag = ""
        Close()
    End Sub

    Public Sub LoadOutlookFolders(pItemType As enuItemType, pTitle As String, pbolOmitRootFolders As Boolean)
        Try

            Cursor = Cursors.WaitCursor
            lblTitle.Text = pTitle
            mbolOmitRootFolders = pbolOmitRootFolders
            lblOk.Tag = ""
            trvFolders.Nodes.Clear()
            enuItemIndex = pItemType

            If pItemType = enuItemType.olContactItem Then
                mImageKey = "CONTACT"
            Else
                mImageKey = "DEFAULT"
            End If

            Dim olmap As Outlook.MAPIFolder
            Dim trv As TreeNode
            For Each olmap In olNs.Folders
                Try
                    trv = trvFolders.Nodes.Add(olmap.EntryID, (olmap.Name))
                    ' "R" marks a store root so Ok can refuse it when roots are omitted.
                    trv.Tag = "R"
                    ' ImageKey carries the EntryID so child nodes can be matched to their folder
                    ' later.
                    trv.ImageKey = olmap.EntryID
                    trv.Expand()
                    trv = Nothing
                    LoadOutlookSubFolders(olmap)

                Catch ex As Exception
                    ' A failing store is logged and skipped, and the remaining stores still load.
                    Log.LogData((olmap.Name))
                    Log.LogData(ex)
                End Try
            Next

            Cursor = Cursors.Default
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub LoadOutlookSubFolders(pOlmap As Outlook.MAPIFolder)
        Try
            Dim olmap As Outlook.MAPIFolder
            Dim trv As TreeNode = Nothing

            For Each olmap In pOlmap.Folders
                ' Compared directly with Outlook's DefaultItemType, so enuItemType values 0 and 2
                ' must stay equal to Outlook's olMailItem and olContactItem.
                If enuItemIndex = enuItemType.All OrElse olmap.DefaultItemType = enuItemIndex Then
                    If olmap.Name.ToLower().Contains("cache") OrElse InvalidFolders.Contains(olmap.Name.ToLower()) Then
                        '' not to be loaded in list folders 
                        Continue For
                    End If
                    If olmap.Name.ToLower.Contains("}") Then
                        Continue For
                    End If

                    Dim tvnNodes As TreeNode()
                    ' Only store roots are keyed, so this finds pOlmap's node only when pOlmap is
                    ' a store.
                    tvnNodes = trvFolders.Nodes.Find(pOlmap.EntryID, True)

                    trv = New TreeNode(olmap.Name)
                    trv.ForeColor = Color.FromArgb(0, 51, 153)
                    trv.ImageKey = olmap.EntryID

                    trv.Expand()
                    trv.ExpandAll()
                    If tvnNodes.Length > 0 Then

                        tvnNodes(0).Nodes.Add(trv)
                        tvnNodes(0).ForeColor = Color.FromArgb(0, 51, 153)

                    End If
                    If olmap.Folders.Count > 0 Then
                        LoadOutlookSubFolderChildren(olmap, pOlmap.EntryID)
                    End If
                End If
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Does not recurse, so the tree shows at most two folder levels below each store.
    ''' </summary>
    Private Sub LoadOutlookSubFolderChildren(pOlmap As Outlook.MAPIFolder, parentId As String)
        Try
            Dim olmap As Outlook.MAPIFolder
            Dim trv As TreeNode = Nothing
            Dim trvChild As TreeNode = Nothing

            Dim nodes As TreeNode()
            ' Nodes.Find matches only node keys, and only store roots get one (the EntryID), so
            ' this finds the store. The loop then picks the child whose ImageKey holds pOlmap's
            ' EntryID. If none matches, nodes(0) stays the store and these folders go under it.
            nodes = trvFolders.Nodes.Find(parentId, True)
            If nodes.Length > 0 Then
                ' Find the child node within this root node
                For Each trvChild In nodes(0).Nodes
                    If trvChild.ImageKey = pOlmap.EntryID Then
                        nodes(0) = trvChild
                    End If
                Next
            End If

            For Each olmap In pOlmap.Folders
                If enuItemIndex = enuItemType.All OrElse olmap.DefaultItemType = enuItemIndex Then
                    If olmap.Name.ToLower().Contains("cache") OrElse InvalidFolders.Contains(olmap.Name.ToLower()) Then
                        '' not to be loaded in list folders 
                        Continue For
                    End If
                    If olmap.Name.ToLower.Contains("}") Then
                        Continue For
                    End If
                    trv = New TreeNode(olmap.Name)
                    trv.ForeColor = Color.FromArgb(0, 51, 153)
                    trv.ImageKey = olmap.EntryID
                    trv.Expand()
                    trv.ExpandAll()
                    If nodes.Length > 0 Then
                        nodes(0).Nodes.Add(trv)
                        nodes(0).ForeColor = Color.FromArgb(0, 51, 153)
                    End If
                End If
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub lblOk_Click(sender As Object, e As EventArgs) Handles lblOk.Click
        Try
            If mbolOmitRootFolders Then
                ' Subfolder nodes have no Tag, which compares as an empty string and so passes.
                If trvFolders.SelectedNode Is Nothing OrElse trvFolders.SelectedNode.Tag = "R" Then
                    MessageBox.Show("Please select a valid folder.", PRODUCT_NAME)
                    Return
                End If
            End If

            ' The caller reads Tag: "1" means a folder was picked, and "" means cancelled. Ending
            ' the dialog through DialogResult keeps the form alive so this can be read, and gives
            ' the other windows back (Hide leaves them disabled under Mono); the callers' FormClosed
            ' waits until they close the picker.
            lblOk.Tag = "1"
            ' Under Mono the dialog's windows are destroyed when ShowDialog returns, and the tree
            ' would forget its selected node: off the form, its window and the choice outlive it.
            Controls.Remove(trvFolders)
            DialogResult = DialogResult.OK

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

End Class
