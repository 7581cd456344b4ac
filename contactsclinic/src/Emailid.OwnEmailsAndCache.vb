' Backs part of an Outlook add-in form: it fills the tools grid from the add-in's toolbar state,
' reads and writes options through GetOption, SetOption and Store, keeps a user-entered list of
' own addresses in sm003.dat, draws the text of its grids itself, and rebuilds a contact cache.
' The cache path starts at Tmrcache_Tick, which deletes SM009.dat and queues LoadCache with
' BeginInvoke. LoadCache walks Outlook's folders, writes mcolEmail to SM009.dat and calls
' LoadEmailsFromFile. LoadEmailsFromFile normalises that text into GSTRCONTS, appends the
' sm012.dat list and adds rows to dgvcache. GSTRCONTS, mcolEmail, mcancel and SM009.dat are shared
' along this path, so LoadCache's write must come before LoadEmailsFromFile reads the file. Option
' Compare Text makes the string = comparisons here ignore case, including the match in
' CacheExists.
Option Compare Text

Imports Microsoft.Office.Interop

Partial Public Class Emailid
    Inherits System.Windows.Forms.Form

    ' The one font of the list grids' cell text, shared by every paint.
    Private Shared ReadOnly cellfont As New Font("Segoe UI", 9F, FontStyle.Regular)

    ''' <summary>
    ''' Adds seven rows in a fixed order, so row i reflects CheckToolbarButton(i); SaveSettings
    ''' reads rows 0 to 6 back by that same position. Nothing is added when ThisAddIn.Instance is
    ''' Nothing, which leaves dgvTools without the rows SaveSettings needs.
    ''' </summary>
    Private Function LoadTools()
        Try
            If ThisAddIn.Instance IsNot Nothing Then
                AddToToolsGrid(dgvTools, "Update Form", ThisAddIn.Instance.CheckToolbarButton(0))
                AddToToolsGrid(dgvTools, "Process Updates", ThisAddIn.Instance.CheckToolbarButton(1))
                AddToToolsGrid(dgvTools, "Process Bounced Mails", ThisAddIn.Instance.CheckToolbarButton(2))
                AddToToolsGrid(dgvTools, "Swipe Mails", ThisAddIn.Instance.CheckToolbarButton(3))
                AddToToolsGrid(dgvTools, "Swipe Folder", ThisAddIn.Instance.CheckToolbarButton(4))
                AddToToolsGrid(dgvTools, "Basic Features", ThisAddIn.Instance.CheckToolbarButton(5))
                AddToToolsGrid(dgvTools, "ContactsClnic Status", ThisAddIn.Instance.CheckToolbarButton(6))
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Sets three controls from stored options, using "0" as the default for each missing one; a
    ''' failure in any step is logged and skips the steps after it.
    ''' </summary>
    Private Function LoadSettings()
        Try
            Dim mstr As String
            mstr = GetOption("AutoRefresh", "0")
            ' Only the value "1" ticks the box; anything else, including the default, clears it.
            If mstr.Equals("1") Then
                chkAutoRefresh.Checked = True
            Else
                chkAutoRefresh.Checked = False
            End If
            mstr = GetOption("RefreshDuration", "0")
            ' Val turns the stored text into a number, so "2" selects index 2, while "7" or "-1"
            ' fall back to index 0, and text not starting with a digit gives 0. The combo needs at
            ' least four items for index 3 to be accepted.
            If Val(mstr) >= 0 And Val(mstr) <= 3 Then
                cboAutoRefresh.SelectedIndex = Val(mstr)
            Else
                cboAutoRefresh.SelectedIndex = 0
            End If
            mstr = GetOption("SmartMix", "0")
            ' Any stored value other than "0" becomes "1", so a value such as "yes" ticks
            ' chksmartmix.
            mstr = IIf(mstr = "0", mstr, "1")

            If mstr.Equals("1") Then
                chksmartmix.Checked = True
            Else
                chksmartmix.Checked = False
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Draws a tools-grid cell as a 12 by 12 image from the row's column-0 TextAndImageCell at
    ''' offset (2, 4), then the cell value at (20, 2), leaving room for the image. Column 0 must
    ''' hold a TextAndImageCell because the assignment to tagData casts it; another cell type or a
    ''' Nothing value throws, the error is logged and the cell's text is not drawn.
    ''' </summary>
    Private Sub RenderToolsCellText(e As DataGridViewCellPaintingEventArgs, dgv As DataGridView)
        Try
            Dim cellText As String = e.FormattedValue.ToString()
            Dim textLength As Integer = cellText.Length
            Dim textLocation As New Point(e.CellBounds.X + 20, e.CellBounds.Y + 2)
            Dim stringSize As Size = TextRenderer.MeasureText(dgv(e.ColumnIndex, e.RowIndex).Value, cellfont)
            Dim selected As Boolean = dgv(e.ColumnIndex, e.RowIndex).Selected
            Dim istag As String = dgv(0, e.RowIndex).Tag
            Dim tagData As New TextAndImageCell()
            tagData = dgv(0, e.RowIndex)
            If tagData.Tag Is Nothing OrElse tagData.Tag.Equals("US") Then
                e.Graphics.DrawImage(tagData.Image, (e.CellBounds.X + 2), (e.CellBounds.Y + 4), 12, 12)
            Else
                e.Graphics.DrawImage(tagData.Image, (e.CellBounds.X + 2), (e.CellBounds.Y + 4), 12, 12)
            End If
            ' Text is white over the selection background the CellPainting handlers paint for
            ' selected cells, and black otherwise.
            If selected = True Then
                TextRenderer.DrawText(e.Graphics, dgv(e.ColumnIndex, e.RowIndex).Value.ToString(), cellfont, textLocation, Color.White)
            Else
                TextRenderer.DrawText(e.Graphics, dgv(e.ColumnIndex, e.RowIndex).Value.ToString(), cellfont, textLocation, Color.Black)
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Draws the undelivered grid's cell value 10 pixels in from the left with no image; a Nothing
    ''' value makes ToString throw, so the error is logged and the cell keeps only the parts its
    ''' handler painted.
    ''' </summary>
    Private Sub RenderUndeliverCellText(e As DataGridViewCellPaintingEventArgs, dgv As DataGridView)
        Try
            Dim cellText As String = e.FormattedValue.ToString()
            Dim textLength As Integer = cellText.Length
            Dim textLocation As New Point(e.CellBounds.X + 10, e.CellBounds.Y + 2)
            Dim stringSize As Size = TextRenderer.MeasureText(dgv(e.ColumnIndex, e.RowIndex).Value, cellfont)
            Dim selected As Boolean = dgv(e.ColumnIndex, e.RowIndex).Selected
            If selected = True Then
                TextRenderer.DrawText(e.Graphics, dgv(e.ColumnIndex, e.RowIndex).Value.ToString(), cellfont, textLocation, Color.White)
            Else
                TextRenderer.DrawText(e.Graphics, dgv(e.ColumnIndex, e.RowIndex).Value.ToString(), cellfont, textLocation, Color.Black)
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same layout as RenderUndeliverCellText, for dgvFilter: text at (10, 2), white when selected
    ''' and black otherwise.
    ''' </summary>
    Private Sub RenderFilterCellText(e As DataGridViewCellPaintingEventArgs, dgv As DataGridView)
        Try
            Dim cellText As String = e.FormattedValue.ToString()
            Dim textLength As Integer = cellText.Length
            Dim textLocation As New Point(e.CellBounds.X + 10, e.CellBounds.Y + 2)
            Dim stringSize As Size = TextRenderer.MeasureText(dgv(e.ColumnIndex, e.RowIndex).Value, cellfont)
            Dim selected As Boolean = dgv(e.ColumnIndex, e.RowIndex).Selected
            If selected = True Then
                TextRenderer.DrawText(e.Graphics, dgv(e.ColumnIndex, e.RowIndex).Value.ToString(), cellfont, textLocation, Color.White)
            Else
                TextRenderer.DrawText(e.Graphics, dgv(e.ColumnIndex, e.RowIndex).Value.ToString(), cellfont, textLocation, Color.Black)
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Same layout as RenderUndeliverCellText, for dgvMailBox, with text at (10, 2).
    ''' </summary>
    Private Sub RenderMailBoxCellText(e As DataGridViewCellPaintingEventArgs, dgv As DataGridView)
        Try
            Dim cellText As String = e.FormattedValue.ToString()
            Dim textLength As Integer = cellText.Length
            Dim textLocation As New Point(e.CellBounds.X + 10, e.CellBounds.Y + 2)
            Dim stringSize As Size = TextRenderer.MeasureText(dgv(e.ColumnIndex, e.RowIndex).Value, cellfont)
            Dim selected As Boolean = dgv(e.ColumnIndex, e.RowIndex).Selected
            If selected = True Then
                TextRenderer.DrawText(e.Graphics, dgv(e.ColumnIndex, e.RowIndex).Value.ToString(), cellfont, textLocation, Color.White)
            Else
                TextRenderer.DrawText(e.Graphics, dgv(e.ColumnIndex, e.RowIndex).Value.ToString(), cellfont, textLocation, Color.Black)
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Draws email-list text 5 pixels in, nearer the edge than the other grids. The cast of column
    ''' 0 to TextAndImageCell still runs, so a row whose first cell is another type throws before
    ''' any text is drawn.
    ''' </summary>
    Private Sub RenderEmailidCellText(e As DataGridViewCellPaintingEventArgs, dgv As DataGridView)
        Try
            Dim cellText As String = e.FormattedValue.ToString()
            Dim textLength As Integer = cellText.Length
            Dim textLocation As New Point(e.CellBounds.X + 5, e.CellBounds.Y + 2)
            Dim tagData As New TextAndImageCell()
            tagData = dgv(0, e.RowIndex)
            Dim stringSize As Size = TextRenderer.MeasureText(dgv(e.ColumnIndex, e.RowIndex).Value, cellfont)
            Dim selected As Boolean = dgv(e.ColumnIndex, e.RowIndex).Selected
            If selected = True Then
                TextRenderer.DrawText(e.Graphics, dgv(e.ColumnIndex, e.RowIndex).Value.ToString(), cellfont, textLocation, Color.White)
            Else
                TextRenderer.DrawText(e.Graphics, dgv(e.ColumnIndex, e.RowIndex).Value.ToString(), cellfont, textLocation, Color.Black)
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    Private Sub AddOwnEmails()
        Try
            Dim style As New Font("Segoe UI", 9F, FontStyle.Regular)
            If InStr(txtEmail.Text, "@") = 0 Or InStr(txtEmail.Text, ".") = 0 Then Exit Sub
            Dim allwords() As String = {UCase(Trim(txtEmail.Text))}
            ' The count taken before Add is the index of the appended row as long as the grid
            ' shows no new-row placeholder.
            Dim n As Int32 = dgvEmailId.Rows.Count
            dgvEmailId.Rows.Add(allwords)
            dgvEmailId.Rows(n).Height = 20
            dgvEmailId(0, n).ReadOnly = True
            dgvEmailId(0, n).Style.ForeColor = Color.Black
            dgvEmailId(0, n).Style.Font = style
            dgvEmailId.Refresh()
            ' The whole list is rewritten after each add, and the box is cleared only after that
            ' save step.
            SaveEmailAddress()
            txtEmail.Text = ""
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    Private Sub lblAddOwn_Click(sender As Object, e As System.EventArgs) Handles lblAddOwn.Click
        AddOwnEmails()
    End Sub

    ''' <summary>
    ''' Joins column 0 of every row, each followed by CRLF, and passes the text to WriteFileData for
    ''' sm003.dat; an empty grid gives an empty string. Every column-0 cell must be a
    ''' TextAndImageCell, or the cast throws and nothing is written.
    ''' </summary>
    Private Sub SaveEmailAddress()
        Try
            Dim mstrEmailId As New System.Text.StringBuilder
            Dim rows As DataGridViewRow
            For Each rows In dgvEmailId.Rows
                mstrEmailId.Append(CStr(CType(dgvEmailId.Item(0, rows.Index), TextAndImageCell).Value) & vbCrLf)
            Next
            WriteFileData(FILE_PATH & "\sm003.dat", mstrEmailId.ToString())
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing, not even prompt, when no row is selected; rows are removed only on a Yes
    ''' answer.
    ''' </summary>
    Private Sub DeleteOwnMails()
        Try
            Dim mintResult As Integer
            Dim mrow As DataGridViewRow
            Dim mintitem As Integer
            If dgvEmailId.SelectedRows.Count = 0 Then Exit Sub
            mintResult = MsgBox("Selected items will be deleted from your own mails list. Are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ContactsClinic")
            If mintResult = vbYes Then
                ' Walks SelectedRows from the end because removing a row also drops it from that
                ' collection. With three rows selected, the indices 2, 1 and 0 each still point at
                ' a remaining row.
                For mintitem = dgvEmailId.SelectedRows.Count - 1 To 0 Step -1
                    mrow = dgvEmailId.SelectedRows.Item(mintitem)
                    If mrow.Selected = True Then
                        dgvEmailId.Rows.Remove(mrow)
                    End If
                    mrow = Nothing
                    ' SaveEmailAddress runs once per removed row, so the file is rewritten after
                    ' each removal rather than once at the end.
                    SaveEmailAddress()
                Next
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    Private Sub lblDeleteOwn_Click(sender As Object, e As EventArgs) Handles lblDeleteOwn.Click
        DeleteOwnMails()
    End Sub

    ''' <summary>
    ''' Paints every part except the content foreground, leaves the text to RenderUndeliverCellText,
    ''' and sets Handled so the grid does not paint the cell again over the custom text.
    ''' </summary>
    Private Sub dgvUndeliver_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvUndeliver.CellPainting
        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.ContentBackground _
        Or DataGridViewPaintParts.ErrorIcon Or DataGridViewPaintParts.Focus Or DataGridViewPaintParts.SelectionBackground)
        RenderUndeliverCellText(e, dgvUndeliver)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same pattern as dgvUndeliver_CellPainting, with the text drawn by RenderFilterCellText.
    ''' </summary>
    Private Sub dgvFilter_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvFilter.CellPainting
        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.ContentBackground _
        Or DataGridViewPaintParts.ErrorIcon Or DataGridViewPaintParts.Focus Or DataGridViewPaintParts.SelectionBackground)
        RenderFilterCellText(e, dgvFilter)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same pattern as dgvUndeliver_CellPainting, with the text drawn by RenderMailBoxCellText.
    ''' </summary>
    Private Sub dgvMailbox_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvMailBox.CellPainting
        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.ContentBackground _
        Or DataGridViewPaintParts.ErrorIcon Or DataGridViewPaintParts.Focus Or DataGridViewPaintParts.SelectionBackground)
        RenderMailBoxCellText(e, dgvMailBox)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Same pattern as dgvUndeliver_CellPainting, with the text drawn by RenderEmailidCellText.
    ''' </summary>
    Private Sub dgvEmailId_CellPainting(sender As Object, e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvEmailId.CellPainting
        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.ContentBackground _
        Or DataGridViewPaintParts.ErrorIcon Or DataGridViewPaintParts.Focus Or DataGridViewPaintParts.SelectionBackground)
        RenderEmailidCellText(e, dgvEmailId)
        e.Handled = True
    End Sub


    ''' <summary>
    ''' Shows the total labels, sorts dgvcache ascending on column 0, and sets lblTotVal to
    ''' dgvcache's row count, so the label reflects the grid rather than the line count of
    ''' GSTRCONTS.
    ''' </summary>
    Public Sub ShowContacts()
        Try
            lblTotContacts.Visible = True
            lblTotContacts.BringToFront()
            lblTotVal.Visible = True
            lblTotVal.BringToFront()
            dgvcache.Sort(dgvcache.Columns(0), System.ComponentModel.ListSortDirection.Ascending)
            Dim mdisp() As String = Split(GSTRCONTS, vbCrLf)
            If UBound(mdisp) <> -1 Then
                lblTotVal.Text = (dgvcache.Rows.Count)
            Else
                lblTotVal.Text = "0"
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Turns the timer off first, so each start of Tmrcache gives one rebuild. File.Delete does not
    ''' treat a missing SM009.dat as an error. LoadCache is queued with BeginInvoke, so it runs on
    ''' the UI thread only after this handler returns, and the lines after it run before the folder
    ''' walk starts.
    ''' </summary>
    Private Sub Tmrcache_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tmrcache.Tick
        Try
            Tmrcache.Enabled = False
            ShowContacts()
            mbolLoad = True
            IO.File.Delete(FILE_PATH & "\SM009.dat")
            EnableTabs(False)
            lblTotContacts.Visible = False
            lblTotVal.Visible = False
            Me.BeginInvoke(New MethodInvoker(AddressOf LoadCache))
            ' Writes the list still held in memory back to SM009.dat, which was deleted above;
            ' LoadCache later overwrites it with the rebuilt list.
            SaveEmailsToFile()
            ' MBOLFIRST is cleared only when the own-address grid has rows; otherwise it keeps its
            ' current value.
            If dgvEmailId.Rows.Count > 0 Then MBOLFIRST = False
            ' The labels hidden above are shown again here, before the queued LoadCache has run.
            lblTotContacts.Visible = True
            lblTotVal.Visible = True
            chkAutoRefresh.Tag = "1"
        Catch ex As Exception
            LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Writes GSTRCONTS unchanged to SM009.dat, the same file LoadEmailsFromFile reads back.
    ''' </summary>
    Public Sub SaveEmailsToFile()
        Try
            WriteFileData(FILE_PATH & "\SM009.dat", GSTRCONTS)
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clears dt and GSTRCONTS and starts a fresh mcolEmail and emailcol, then reads contacts from
    ''' each top-level Outlook folder on the UI thread. Errors are caught per folder, so a failing
    ''' folder is logged and the walk moves on to the next.
    ''' </summary>
    Private Sub LoadCache()
        Try
            Me.Cursor = Cursors.WaitCursor
            dt.Clear()
            GSTRCONTS = ""
            mcancel = False
            lblFolder.Text = "Initializing..."
            prgCache.Visible = False
            lblFolder.Visible = True
            lblFolder.BringToFront()
            mcolEmail = New System.Text.StringBuilder
            emailcol = New Collection
            Dim objFolder As Outlook.Folder
            For Each objFolder In olNs.Folders
                ' The cancel flag is checked once per top-level folder; the contacts gathered so
                ' far are saved and loaded, but EnableTabs(True) is not called on this path.
                If mcancel = True Then
                    mcancel = False
                    lblFolder.Text = ""
                    WriteFileData(FILE_PATH & "\SM009.dat", mcolEmail.ToString)
                    LoadEmailsFromFile()
                    mcolEmail = Nothing
                    ShowContacts()
                    lblFolder.Text = ""
                    prgCache.Visible = False
                    Me.Cursor = Cursors.Arrow
                    objFolder = Nothing
                    Exit Sub
                Else
                    ' A top-level folder is skipped when its lowercased name contains "cache",
                    ' "deleted items" or "}", or when InvalidFolders contains the lowercased name.
                    ' Subfolders are handed to ReadContactsInSubFolders and are not checked here.
                    If objFolder.Name.ToLower.Contains("cache") _
                        OrElse objFolder.Name.ToLower.Contains("deleted items") _
                        OrElse InvalidFolders.Contains(objFolder.Name.ToLower) _
                        OrElse objFolder.Name.ToLower.Contains("}") Then
                    Else
                        lblFolder.Text = "Reading Contacts from " & objFolder.Name & " ..."
                        Try
                            ' The filter keeps items whose MessageClass equals IPM.Contact, so
                            ' distribution lists (IPM.DistList) are not read.
                            Dim contactsTable As Outlook.Table = objFolder.GetTable("[MessageClass] = 'IPM.Contact' ")
                            contactsTable.Columns.Add("EntryID")
                            Dim contactRow As Outlook.Row
                            While contactsTable.EndOfTable <> True
                                contactRow = contactsTable.GetNextRow
                                ' Row.Item is 1-based, so Item(1) is the table's first column,
                                ' taken as the EntryID for GetItemFromID; each contact is fetched
                                ' as a full item before AddTotable receives it.
                                Dim contactitem As Outlook.ContactItem = olNs.GetItemFromID(contactRow.Item(1))
                                ' DoEvents lets queued UI messages run between contacts, which
                                ' keeps the form responsive and is how a change to mcancel can
                                ' reach this loop. The flag itself is tested only at the next
                                ' top-level folder.
                                System.Windows.Forms.Application.DoEvents()
                                AddTotable(contactitem)
                            End While
                            ' Only folders with children go to ReadContactsInSubFolders; an error
                            ' partway through a folder's rows skips its remaining rows and its
                            ' subfolders.
                            If objFolder.Folders.Count > 0 Then
                                ReadContactsInSubFolders(objFolder)
                            End If
                        Catch ex As Exception
                            LogData(ex)
                        End Try
                    End If

                End If
            Next
            ' After the walk, the collected text is written to SM009.dat and read straight back by
            ' LoadEmailsFromFile, so the merge and grid fill work from the file rather than from
            ' mcolEmail.
            emailcol.Clear()
            WriteFileData(FILE_PATH & "\SM009.dat", mcolEmail.ToString)
            LoadEmailsFromFile()
            mcolEmail = Nothing
            ShowContacts()
            lblFolder.Text = ""
            prgCache.Visible = False
            Me.Cursor = Cursors.Arrow
            objFolder = Nothing
            EnableTabs(True)
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Resets prgCache to zero width and derives prgInterval as 4000 / pCount. A count of 0 is
    ''' treated as 1 to avoid dividing by zero, so 0 gives 4000, 200 gives 20 and 3 gives 1333.33
    ''' before any conversion to prgInterval's type.
    ''' </summary>
    Private Sub InitProgress(ByVal pCount As Long)
        Try
            prgCache.Width = 0
            prgCache.Visible = True
            pCount = IIf(pCount = 0, 1, pCount)
            prgInterval = 4000 / pCount
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the toolbar ticks, AutoRefresh and RefreshDuration, calling Store after each SetOption
    ''' so each option is stored as soon as it is set. If dgvTools has fewer than seven rows, the
    ''' indexer throws inside the loop, the error is logged and none of the options is saved.
    ''' </summary>
    Private Function SaveSettings()
        Dim mstr As String = ""
        Try
            Dim mint As Int32 = 0
            ' Needs at least seven rows in dgvTools, as LoadTools adds; a ticked row (Tag other
            ' than "US") is saved as 1.
            For mint = 0 To 6
                mstr = mstr & Val(IIf(CType(dgvTools(0, mint), TextAndImageCell).Tag = "US", "0", "1")) & ","
            Next
            ' The final comma is cut, so seven rows give a string such as "1,0,1,1,1,1,1".
            mstr = Mid(mstr, 1, Len(mstr) - 1)
            SetOption("ToolbarButtons", mstr)
            Store()
            ' AutoRefresh is written as "1" or "0", the form LoadSettings reads back.
            If chkAutoRefresh.Checked = True Then
                SetOption("AutoRefresh", "1")
                Store()
            Else
                SetOption("AutoRefresh", "0")
                Store()
            End If
            ' SelectedIndex is -1 when nothing is chosen; LoadSettings maps that back to index 0
            ' because -1 fails its 0 to 3 range check.
            SetOption("RefreshDuration", cboAutoRefresh.SelectedIndex)
            Store()

        Catch ex As Exception
            LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds GSTRCONTS from SM009.dat, appends the list from sm012.dat via LoadCacheIE, adds the
    ''' combined lines to dgvcache and then deletes sm012.dat. An empty SM009.dat leaves GSTRCONTS,
    ''' dgvcache and sm012.dat untouched.
    ''' </summary>
    Public Sub LoadEmailsFromFile()
        Try
            Dim result As String
            result = GetFileData(FILE_PATH & "\SM009.dat")
            If result <> "" Then
                ' Pairs of line breaks are collapsed until none is left, as LoadCacheIE does.
                Do While InStr(result, vbCrLf & vbCrLf) > 0
                    result = Replace(result, vbCrLf & vbCrLf, vbCrLf)
                Loop
                ' A leading and a trailing line break are cut, then the text is trimmed and one
                ' CRLF appended. So "A" CRLF CRLF "B" CRLF becomes "A" CRLF "B" CRLF.
                If Mid(Trim(result), 1, 2) = vbCrLf Then
                    result = Mid(result, 3)
                End If
                If Strings.Right(Trim(result), 2) = vbCrLf Then
                    result = Strings.Left(Trim(result), Len(result) - 2)
                End If
                If result <> "" Then
                    result = Trim(result) & vbCrLf
                    GSTRCONTS = result
                    Dim mdisp() As String = Split(GSTRCONTS, vbCrLf)
                    ' Splitting text that ends in CRLF gives one empty last element, so UBound
                    ' equals the number of lines. "A" CRLF "B" CRLF splits into A, B and an empty
                    ' string, and the label shows 2.
                    lblTotVal.Text = IIf(UBound(mdisp) <> -1, UBound(mdisp), 0)
                    GSTRIECONTS = LoadCacheIE(FILE_PATH & "\sm012.dat")
                    GSTRCONTS = GSTRCONTS & GSTRIECONTS
                    mdisp = Split(GSTRCONTS, vbCrLf)
                    Dim mboladd As Boolean = False
                    ' When dgvcache is empty, every line is added without validation or a
                    ' duplicate check. Otherwise a line is added only if ValidateEmail accepts it
                    ' and CacheExists finds no row with the same text, ignoring case.
                    If dgvcache.Rows.Count = 0 Then
                        mboladd = True
                    End If
                    ' The merge runs only when UBound - 1 exceeds the row count. For three lines
                    ' ending in CRLF, UBound is 3, so it runs while dgvcache has fewer than two
                    ' rows. The loop stops at UBound - 1, leaving out the trailing empty element.
                    If UBound(mdisp) - 1 > dgvcache.Rows.Count Then
                        For intloop As Int32 = 0 To UBound(mdisp) - 1
                            If mboladd = False Then
                                If ValidateEmail(mdisp(intloop)) AndAlso Not CacheExists(mdisp(intloop)) Then
                                    addcache(mdisp(intloop))
                                End If
                            Else
                                addcache(mdisp(intloop))
                            End If
                        Next
                    End If
                    ' sm012.dat is deleted whenever SM009.dat had content, whether or not the
                    ' merge loop ran. Its addresses then remain in GSTRIECONTS, GSTRCONTS and any
                    ' rows added.
                    If IO.File.Exists(FILE_PATH & "\sm012.dat") Then
                        IO.File.Delete(FILE_PATH & "\sm012.dat")
                    End If
                End If
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Scans dgvcache row by row for a column-0 value equal to key; the comparison is late-bound
    ''' under Option Compare Text, so case is ignored. Each call is linear in the row count. An
    ''' error is logged and reported as not found, which lets LoadEmailsFromFile add the line.
    ''' </summary>
    Private Function CacheExists(key As String) As Boolean
        Try
            Dim row2 As DataGridViewRow = (From c1 As DataGridViewRow In dgvcache.Rows
                Where c1.Cells(0).Value = key).FirstOrDefault()
            If row2 IsNot Nothing Then
                Return True
            End If
            Return False
        Catch ex As Exception
            LogData(ex)
            Return False
        End Try
    End Function

End Class
