' Lists unresolved bounce mails in a grid, lets the user tick rows, and moves the matching Outlook
' items into a chosen folder. After a move it removes the same entries from the owning Undelivered
' form's hidden grid and updates that form's labels. Loadcolumns builds the five grid columns:
' column 0 holds the tick state as "1" or "", and hidden column 1 holds the item's EntryID. The
' target folder's name and EntryID are kept in txtBouncedFolder.Text and .Tag; they are read from
' ConfigOpt on Load, can be changed through the Pick dialog, and are saved on close. With Option
' Compare Text, string comparisons such as the tick check ignore case.
Option Compare Text
Imports Microsoft.Office.Interop

Public Class UnresolvedMails
    Private frmpick As Pick
    Private Dc1, Dc2, Dc3, Dc4, Dc5 As TextAndImageColumn
    ''' <summary>
    ''' frmUndeliverd must be assigned before a move runs, because DoDeleteUnresolvedMails edits its
    ''' hidden grid and labels.
    ''' </summary>
    Public frmUndeliverd As Undelivered
    ''' <summary>
    ''' Runs only when the grid has rows, at least one is ticked, and the user confirms with Yes.
    ''' The target folder is looked up from the EntryID in txtBouncedFolder.Tag.
    ''' </summary>
    Private Function DoDeleteUnresolvedMails()
        Dim msg As Integer
        Dim oFolder As Outlook.MAPIFolder
        Dim objItem
        Dim aRow As DataGridViewRow
        Dim r As Integer
        Dim Itemstomove As String = ""
        Try
            If dgvUnresolvedEmails.Rows.Count > 0 Then
                If IsAnyItemChecked() Then
                    msg = MsgBox("Selected unresolved undelivered Emails will be moved to " & txtBouncedFolder.Text & ".  Are you sure?", (MsgBoxStyle.YesNo + MsgBoxStyle.Question))
                    If msg = vbYes Then
                        Me.Cursor = Cursors.WaitCursor
                        oFolder = olNs.GetFolderFromID(txtBouncedFolder.Tag)
                        ' Walks the rows from last to first so that RemoveAt(r) does not shift the
                        ' rows still to be visited.
                        For r = dgvUnresolvedEmails.Rows.Count - 1 To 0 Step -1
                            aRow = dgvUnresolvedEmails.Rows(r)
                            If aRow.Cells(0).Value = "1" Then
                                ' Commas are stripped from the stored id before the lookup.
                                objItem = olNs.GetItemFromID(aRow.Cells(1).Value.ToString.Replace(",", ""))
                                If Not objItem Is Nothing Then
                                    Try
                                        ' A failed move is only logged, and the row is still
                                        ' removed from the grid below.
                                        objItem.Move(oFolder)
                                    Catch ex As Exception
                                        Log.LogData(ex)
                                    End Try
                                End If
                                ' Each row's Tag is collected into a comma-separated list, such as
                                ' "3,12,". These tags are matched below against row indexes in the
                                ' hidden grid.
                                Itemstomove = Itemstomove & aRow.Tag & ","
                                dgvUnresolvedEmails.Rows.RemoveAt(r)
                                objItem = Nothing
                            End If
                            aRow = Nothing
                        Next
                        oFolder = Nothing

                        ' Also runs backwards, so lower indexes keep their original positions and
                        ' the collected tags still point at the right rows. Each value is wrapped
                        ' in commas before matching, so ",3,12," contains ",12," but not ",2,";
                        ' index 2 is therefore not removed just because 12 was listed.
                        For r = frmUndeliverd.dgvhidden.Rows.Count - 1 To 0 Step -1
                            If InStr("," & Itemstomove, "," & r & ",", CompareMethod.Text) > 0 Then frmUndeliverd.dgvhidden.Rows.RemoveAt(r)
                        Next r
                        frmUndeliverd.lblUnresolvedMails.Text = "Unresolved Emails(" & frmUndeliverd.dgvhidden.Rows.Count & ")"
                        ' When the hidden grid is empty, the count label is hidden and the
                        ' no-items label is disabled with plain text. Otherwise the no-items label
                        ' invites a click and shows the remaining count.
                        If frmUndeliverd.dgvhidden.Rows.Count = 0 Then
                            frmUndeliverd.lblUnresolvedMails.Visible = False
                            frmUndeliverd.lblNoItems.Enabled = False
                            frmUndeliverd.lblNoItems.Text = "There are no Bounced Emails to show in this view."
                        Else
                            frmUndeliverd.lblUnresolvedMails.Visible = True
                            frmUndeliverd.lblNoItems.Enabled = True
                            frmUndeliverd.lblNoItems.Text = "There are no Bounced Emails to show in this view. Click to view Unresolved Emails(" & frmUndeliverd.dgvhidden.Rows.Count & ")"
                        End If

                        Me.Cursor = Cursors.Arrow
                    End If
                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Function
    Private Sub dgvUnresolvedEmails_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvUnresolvedEmails.CellDoubleClick
        Dim con As Object
        Try
            If dgvUnresolvedEmails.SelectedRows Is Nothing Then
            Else
                ' Column 1 holds the bounce mail's id. An item that can no longer be found shows a
                ' message instead of opening.
                con = olNs.GetItemFromID(dgvUnresolvedEmails.SelectedRows(0).Cells(1).Value)
                If con Is Nothing Then
                    MsgBox("Selected Mail was removed (or) moved from source folder.", MsgBoxStyle.Information)
                Else
                    ' Opens the found item in its own Outlook window, then drops the local
                    ' reference to it.
                    con.Display()
                    con = Nothing
                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Draws a header cell or a body cell itself, in place of the grid's default content drawing.
    ''' In column 0, a tick or empty box image stands for the cell value. Other columns draw text
    ''' with an ellipsis when it overflows the cell.
    ''' </summary>
    Private Sub RenderCellText(ByVal e As DataGridViewCellPaintingEventArgs, ByVal dgv As DataGridView)
        Try
            Dim cellText As String = e.FormattedValue.ToString()
            Dim formattedTextLength As Integer = cellText.Length()

            Dim ptText As Point = New Point(e.CellBounds.X + 5, e.CellBounds.Y)
            Dim textSelected As Boolean
            ' Static, so the font is created once and reused for every painted cell.
            Static font As Font = New Font("Segoe UI", 9, FontStyle.Regular)
            Dim valueType As String
            Dim Flags As TextFormatFlags = TextFormatFlags.EndEllipsis

            ' A RowIndex of -1 is the header row, so only the column's HeaderText is drawn.
            If (e.RowIndex = -1) Then
                'This painting the Column Header Text
                TextRenderer.DrawText(e.Graphics, dgv.Columns(e.ColumnIndex).HeaderText, font, ptText, Color.Black)
            Else
                'For painting text in body
                valueType = dgv(e.ColumnIndex, e.RowIndex).Value
                ' An empty cell is drawn as an empty string rather than failing on Nothing.
                If (valueType) Is Nothing Then
                    valueType = ""
                End If

                'MeasureText gives us the current text size
                Dim sze As Size = TextRenderer.MeasureText(valueType, font)

                'For painting the Images
                If ((CType(dgv(e.ColumnIndex, e.RowIndex), TextAndImageCell)).Image IsNot Nothing) Then
                    If e.ColumnIndex = 0 Then
                        If valueType = "1" Then
                            e.Graphics.DrawImage(My.Resources.checked, e.CellBounds.X + 2, e.CellBounds.Y + 2, 13, 13)
                        Else
                            e.Graphics.DrawImage(My.Resources.unchecked, e.CellBounds.X + 2, e.CellBounds.Y + 2, 13, 13)
                        End If
                    Else
                        ' This shifts only ptText, which is used for header text. Body text is
                        ' drawn into the full cell rectangle below.
                        ptText.X = ptText.X + 8
                        e.Graphics.DrawImage((CType(dgv(e.ColumnIndex, e.RowIndex), TextAndImageCell)).Image, e.CellBounds.X + 2, e.CellBounds.Y + 2, 12, 12)
                    End If
                End If

                If e.ColumnIndex = 0 Then
                    'Checkbox column has no text to paint
                Else
                    textSelected = dgv(e.ColumnIndex, e.RowIndex).Selected
                    ' Selected cells get white text on a blue fill. All other cells get black text
                    ' on white.
                    If (textSelected) Then
                        'Painting the background of selected Text in body
                        TextRenderer.DrawText(e.Graphics, valueType, font, New Rectangle(e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Width, e.CellBounds.Height), Color.White, ColorTranslator.FromHtml("#0078D7"), Flags)
                    Else
                        'Painting the body text normal when it is not selected
                        TextRenderer.DrawText(e.Graphics, valueType, font, New Rectangle(e.CellBounds.X, e.CellBounds.Y, e.CellBounds.Width, e.CellBounds.Height), Color.Black, Color.White, Flags)
                    End If
                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True at the first row whose column 0 is "1". If the loop ends without a match, the
    ''' function returns the Boolean default, False.
    ''' </summary>
    Private Function IsAnyItemChecked() As Boolean
        Try
            For Each aRow As DataGridViewRow In dgvUnresolvedEmails.Rows
                If aRow.Cells(0).Value = "1" Then
                    Return True
                End If
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' Handles both the button and the label. The form closes once every row has been moved out of
    ''' the grid.
    ''' </summary>
    Private Sub lblDoUnresolvedOp_Click(sender As Object, e As EventArgs) Handles btnDoUnresolvedOp.Click, lblDoUnresolvedOp.Click
        Try
            DoDeleteUnresolvedMails()
            If dgvUnresolvedEmails.Rows.Count = 0 Then
                Me.Close()
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Each column is inserted at index 0 in reverse order, so Dc1 through Dc5 end up at indexes 0
    ''' to 4. This matches the column 0 tick and column 1 EntryID that the other methods read.
    ''' </summary>
    Public Function Loadcolumns()
        Try
            Dc1 = New TextAndImageColumn
            Dc1.Image = My.Resources.checked
            Dc1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc1.ReadOnly = True
            ' 25 pixels leaves room for the 13-pixel tick image drawn at a 2-pixel offset.
            Dc1.Width = 25
            Dc2 = New TextAndImageColumn
            Dc2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc2.ReadOnly = True
            ' Holds the EntryID, which users never need to see.
            Dc2.Visible = False
            Dc2.Width = 150
            Dc3 = New TextAndImageColumn
            Dc3.Image = My.Resources.cc
            Dc3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc3.ReadOnly = True
            Dc3.HeaderText = "Unresolved Emails"
            Dc3.Width = 200
            Dc4 = New TextAndImageColumn
            Dc4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc4.ReadOnly = True
            Dc4.HeaderText = "Email Subject"
            Dc4.Width = 200
            Dc5 = New TextAndImageColumn
            Dc5.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc5.ReadOnly = True
            Dc5.HeaderText = "Received Date"
            Dc5.Width = 200
            Me.dgvUnresolvedEmails.Columns.Insert(0, Dc5)
            Me.dgvUnresolvedEmails.Columns.Insert(0, Dc4)
            Me.dgvUnresolvedEmails.Columns.Insert(0, Dc3)
            Me.dgvUnresolvedEmails.Columns.Insert(0, Dc2)
            Me.dgvUnresolvedEmails.Columns.Insert(0, Dc1)
            Me.dgvUnresolvedEmails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    Private Function LoadSettings()
        Try
            ' Without a saved option, the default is the EntryID of the Deleted Items folder.
            Dim BouncedFolder As String = ConfigOpt.GetOption("BouncedFolder", olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderDeletedItems).EntryID)
            Dim mFolder As Outlook.MAPIFolder = olNs.GetFolderFromID(BouncedFolder)
            ' If the saved EntryID yields no folder, Deleted Items is used instead, so the textbox
            ' always has a name and id.
            If mFolder Is Nothing Then
                mFolder = olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderDeletedItems)
            End If

            Me.txtBouncedFolder.Text = mFolder.Name
            Me.txtBouncedFolder.Tag = mFolder.EntryID
            mFolder = Nothing
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    Private Sub lblDoUnresolvedOp1_Click(sender As Object, e As EventArgs) Handles lblDoUnresolvedOp1.Click, btnDoUnresolvedOp1.Click
        Try
            Me.Close()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub UnresolvedMails_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Stores whatever EntryID the Tag holds at close time, whether it came from the config
            ' or from the Pick dialog.
            ConfigOpt.SetOption("BouncedFolder", Me.txtBouncedFolder.Tag)
            ConfigOpt.Store()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub UnresolvedMails_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadSettings()
    End Sub

    Private Sub UnresolvedMails_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Clears the reference when the picker closes, so the next Browse click creates a fresh Pick
    ''' form.
    ''' </summary>
    Private Sub pickformclosed(sender As Object, e As FormClosedEventArgs)
        Try
            frmpick = Nothing
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub dgvUnresolvedEmails_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles dgvUnresolvedEmails.CellPainting
        ' Paints every part except the content foreground, then RenderCellText draws the content.
        ' Setting Handled stops the grid from painting the cell again over it.
        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.ContentBackground Or DataGridViewPaintParts.ErrorIcon Or DataGridViewPaintParts.Focus Or DataGridViewPaintParts.SelectionBackground)
        RenderCellText(e, Me.dgvUnresolvedEmails)
        e.Handled = True
    End Sub

    Private Sub dgvUnresolvedEmails_CellMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles dgvUnresolvedEmails.CellMouseClick
        Try
            If e.ColumnIndex = 0 Then
                ' Clicking column 0 toggles the cell between "1" and "". Refresh then repaints the
                ' grid so the tick image changes.
                If Me.dgvUnresolvedEmails.Item(e.ColumnIndex, e.RowIndex).Value Is Nothing OrElse Me.dgvUnresolvedEmails.Item(e.ColumnIndex, e.RowIndex).Value = "" Then
                    Me.dgvUnresolvedEmails.Item(e.ColumnIndex, e.RowIndex).Value = "1"
                Else : Me.dgvUnresolvedEmails.Item(e.ColumnIndex, e.RowIndex).Value = ""
                End If
                Me.dgvUnresolvedEmails.Refresh()
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the Pick dialog modally, listing mail folders.
    ''' </summary>
    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Try
            If frmpick Is Nothing Then
                frmpick = New Pick
                frmpick.LoadOutlookFolders(Pick.enuItemType.olMailItem, "Select a folder to move Bounced mails:", True)
                AddHandler frmpick.FormClosed, AddressOf pickformclosed
                frmpick.ShowDialog()
                ' Closing the dialog can already have set frmpick to Nothing through
                ' pickformclosed, hence the check. A lblOk.Tag of "1" marks a confirmed choice.
                ' The chosen node's Text is the folder name and its ImageKey is taken as the
                ' folder EntryID.
                If Not frmpick Is Nothing AndAlso frmpick.lblOk.Tag = "1" Then
                    Me.txtBouncedFolder.Text = frmpick.trvFolders.SelectedNode.Text
                    Me.txtBouncedFolder.Tag = frmpick.trvFolders.SelectedNode.ImageKey
                    frmpick.Close()
                End If
            Else
                ' When a picker still exists, it is brought forward, and any selection it already
                ' confirmed is copied without opening a new one.
                frmpick.BringToFront()
                If frmpick.lblOk.Tag = "1" Then
                    Me.txtBouncedFolder.Text = frmpick.trvFolders.SelectedNode.Text
                    Me.txtBouncedFolder.Tag = frmpick.trvFolders.SelectedNode.ImageKey
                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
End Class
