' Gathers e-mail addresses from Outlook contact folders and maintains the form's word lists: own
' addresses, swipe filters, mailbox-full words and undeliverable words, each shown in a grid and
' kept as one entry per line in files under ModCommon.FILE_PATH. ReadContactsInSubFolders walks a
' folder tree through Outlook tables and hands each contact to AddTotable, which feeds the shared
' mcolEmail, emailcol and dt, while mcancel and DoEvents let the cancel buttons stop the walk.
' Entries loaded or typed here go through AddToGrid, which upper-cases them so Filtermail can
' match them against an upper-cased address. Swipe filters are saved as soon as they change; the
' mailbox and undeliverable lists are saved by SaveFilters from OK, and both OK and cancel refill
' either list from the defaults when it is empty. Option Compare Text makes the = and late-bound
' string comparisons here ignore case, while String methods such as Equals and Contains stay
' case-sensitive.
Option Compare Text
Imports Outlook = Microsoft.Office.Interop.Outlook

Partial Public Class Emailid
    Inherits System.Windows.Forms.Form

    'Get All Email addresses from Contacts
    Private Sub ReadContactsInSubFolders(ByVal pOlmap As Microsoft.Office.Interop.Outlook.MAPIFolder)
        ' Reads the subfolders of pOlmap, not pOlmap's own items, and recurses into each subfolder
        ' that has children, so the whole tree is covered depth-first. Exit Sub on mcancel leaves
        ' only the current level, but each caller checks mcancel before its next folder, so the
        ' whole walk unwinds.
        Try
            Dim olSubMap As Outlook.Folder = Nothing
            Dim cont As IEnumerable(Of Outlook.ContactItem) = Nothing
            For Each olSubMap In pOlmap.Folders
                If mcancel = True Then Exit Sub
                ' Folders whose lower-cased name contains "cache" or "deleted items", or is listed
                ' in ModCommon.InvalidFolders, are skipped unless the name also contains "}". For
                ' example, "Deleted Items" is skipped, while a name holding both "cache" and "}"
                ' is still read.
                If olSubMap.Name.ToLower.Contains("cache") OrElse olSubMap.Name.ToLower.Contains("deleted items") OrElse ModCommon.InvalidFolders.Contains(olSubMap.Name.ToLower) Then
                    If olSubMap.Name.ToLower.Contains("}") Then
                        GoTo loadcontact
                    Else
                        GoTo gonext
                    End If
                End If
loadcontact:
                lblFolder.Text = "Reading Contacts from " & olSubMap.Name & " ..."
                Try
                    Dim SubTable As Outlook.Table
                    Dim strFilter As String
                    strFilter = "[MessageClass] = 'IPM.Contact' "

                    ' The table is restricted to MessageClass 'IPM.Contact', so only contact rows
                    ' come back, which the DirectCast to ContactItem below depends on.
                    SubTable = olSubMap.GetTable(strFilter)
                    SubTable.Columns.Add("EntryId")
                    Dim rowMailItems As Outlook.Row
                    Dim contact As Outlook.ContactItem
                    Do Until SubTable.EndOfTable
                        rowMailItems = SubTable.GetNextRow
                        ' Row.Item is 1-based, so Item(1) is the table's first column, taken here
                        ' as the entry ID that GetItemFromID resolves to the full contact item.
                        contact = DirectCast(ModCommon.olNs.GetItemFromID(rowMailItems.Item(1)), Outlook.ContactItem)
                        ' DoEvents lets lblFolder repaint and a cancel click set mcancel during
                        ' the loop; the flag is only tested per folder, so the current folder's
                        ' rows still finish.
                        Application.DoEvents()
                        AddTotable(contact)
                    Loop
                    ' The recursion sits inside the same Try as the row loop, so an exception
                    ' while reading this folder's rows skips its subfolders as well; the outer
                    ' loop then moves on to the next sibling.
                    If olSubMap.Folders.Count > 0 Then
                        ReadContactsInSubFolders(olSubMap)
                    End If
                Catch ex As Exception
                    Log.LogData(ex)
                End Try
GoNext:
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    Public Sub addcache(ByVal st As Object)
        Try
            ' DataRowCollection.Add takes a parameter array, so the single address fills the first
            ' column of dt; any exception from dt is logged here and AddTotable carries on.
            dt.Rows.Add(st)
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    Public Sub AddTotable(ByVal cont As Outlook.ContactItem)
        ' Checks the three address slots in turn with the same chain: not Nothing, not blank after
        ' trimming, not starting with "Error -", not already a key of emailcol, and accepted by
        ' ModCommon.ValidateEmail. An address passing all five goes to mcolEmail, to emailcol
        ' keyed by itself, and to dt, so emailcol keeps an address from being gathered twice
        ' across contacts and slots. One Try covers all slots, so an exception in slot 1 skips
        ' slots 2 and 3.
        Try
            If Not cont.Email1Address Is Nothing Then
                If Not cont.Email1Address.Trim().Equals("") Then
                    ' String.Equals ignores Option Compare Text, so this prefix test is
                    ' case-sensitive; Left returns the whole string when it is shorter than 7
                    ' characters, e.g. "short" is compared as "short" and passes.
                    If Not Microsoft.VisualBasic.Left(cont.Email1Address, 7).Equals("Error -") Then
                        If Not emailcol.Contains(cont.Email1Address) Then
                            If ModCommon.ValidateEmail(cont.Email1Address) = True Then
                                mcolEmail.Append(cont.Email1Address & vbCrLf)
                                emailcol.Add(cont.Email1Address, cont.Email1Address)
                                addcache(cont.Email1Address)
                            End If
                        End If
                    End If
                End If
            End If

            If Not cont.Email2Address Is Nothing Then
                If Not cont.Email2Address.Trim().Equals("") Then
                    If Not Microsoft.VisualBasic.Left(cont.Email2Address, 7).Equals("Error -") Then
                        If Not emailcol.Contains(cont.Email2Address) Then
                            If ModCommon.ValidateEmail(cont.Email2Address) = True Then
                                mcolEmail.Append(cont.Email2Address & vbCrLf)
                                emailcol.Add(cont.Email2Address, cont.Email2Address)
                                addcache(cont.Email2Address)
                            End If
                        End If
                    End If
                End If
            End If
            If Not cont.Email3Address Is Nothing Then
                If Not cont.Email3Address.Trim().Equals("") Then
                    If Not Microsoft.VisualBasic.Left(cont.Email3Address, 7).Equals("Error -") Then
                        If Not emailcol.Contains(cont.Email3Address) Then
                            If ModCommon.ValidateEmail(cont.Email3Address) = True Then
                                mcolEmail.Append(cont.Email3Address & vbCrLf)
                                emailcol.Add(cont.Email3Address, cont.Email3Address)
                                addcache(cont.Email3Address)
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    Public Sub AddToList(ByVal olmap As Microsoft.Office.Interop.Outlook.MAPIFolder)
        ' Enumerates olmap.Items directly and keeps only ContactItem objects, skipping other item
        ' types. Unlike AddTotable it makes no duplicate check, calls no ValidateEmail and does
        ' not touch emailcol or dt, so the same address can be appended to mcolEmail more than
        ' once, one per line.
        Try
            Dim cont As IEnumerable(Of Outlook.ContactItem) = Nothing
            cont = olmap.Items.OfType(Of Outlook.ContactItem)()
            For Each oitem As Outlook.ContactItem In cont
                If Not oitem.Email1Address Is Nothing Then
                    If Not oitem.Email1Address.Trim().Equals("") Then
                        If Not Microsoft.VisualBasic.Left(oitem.Email1Address, 7).Equals("Error -") Then
                            mcolEmail.AppendLine(oitem.Email1Address)
                        End If
                    End If
                End If
                If Not oitem.Email2Address Is Nothing Then
                    If Not oitem.Email2Address.Trim().Equals("") Then
                        If Not Microsoft.VisualBasic.Left(oitem.Email2Address, 7).Equals("Error -") Then
                            mcolEmail.AppendLine(oitem.Email2Address)
                        End If
                    End If

                End If
                If Not oitem.Email3Address Is Nothing Then

                    If Not oitem.Email3Address.Trim().Equals("") Then
                        If Not Microsoft.VisualBasic.Left(oitem.Email3Address, 7).Equals("Error -") Then
                            mcolEmail.AppendLine(oitem.Email3Address)
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Public Sub EnableTabs(ByVal b As Boolean)
        ' Sets one Enabled state on four tabs and the OK label together, so they are switched as a
        ' group.
        Try
            TabOwnEmails.Enabled = b
            TabSwipeFilters.Enabled = b
            TabUndeliverable.Enabled = b
            TabSettings.Enabled = b
            lblOk.Enabled = b
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub SaveSwipeFilters()
        ' Writes the first cell of every dgvFilter row as a CRLF-ended line to sm006.dat;
        ' loadFilters reads the file back and drops empty lines, so a row whose value is Nothing
        ' leaves only a blank line. The cast needs the column's cells to be TextAndImageCell,
        ' otherwise the exception is logged and nothing is written.
        Try
            Dim r As DataGridViewRow
            Dim strDirty As New System.Text.StringBuilder
            For Each r In dgvFilter.Rows
                strDirty.Append(CType(dgvFilter.Item(0, r.Index), TextAndImageCell).Value & vbCrLf)
            Next
            ModCommon.WriteFileData(ModCommon.FILE_PATH & "\sm006.dat", strDirty.ToString)

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub SaveFilters()
        ' Swipe filters are written first, then mailbox words to sm007.dat and undeliverable words
        ' to sm008.dat; an exception at one stage stops the later writes. The builder is cleared
        ' between grids so sm008.dat holds only dgvUndeliver's rows.
        Try
            Dim r As DataGridViewRow
            SaveSwipeFilters()
            Dim strDirty As New System.Text.StringBuilder
            For Each r In dgvMailBox.Rows
                strDirty.Append(CType(dgvMailBox.Item(0, r.Index), TextAndImageCell).Value & vbCrLf)
            Next
            ModCommon.WriteFileData(ModCommon.FILE_PATH & "\sm007.dat", strDirty.ToString)
            strDirty.Clear()
            For Each r In dgvUndeliver.Rows
                strDirty.Append(CType(dgvUndeliver.Item(0, r.Index), TextAndImageCell).Value & vbCrLf)
            Next
            ModCommon.WriteFileData(ModCommon.FILE_PATH & "\sm008.dat", strDirty.ToString)
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub AddToGrid(ByVal dgv As DataGridView, ByVal sdata As String)
        Try
            Dim fnt As New Font("Segoe UI", 9, FontStyle.Regular)
            Dim str(0) As String
            ' Entries are stored trimmed and upper-cased, e.g. " noreply " becomes "NOREPLY";
            ' Filtermail relies on this because it upper-cases the address and then uses a
            ' case-sensitive Contains.
            str(0) = UCase(Trim(sdata))
            ' t is the row count before Add, which equals the new row's index only when the grid
            ' has no new-row placeholder at the end; height, read-only flag and style are all set
            ' through that index.
            Dim t As Integer = dgv.Rows.Count
            dgv.Rows.Add(str)
            dgv.Rows(t).Height = 20
            dgv.Item(0, t).ReadOnly = True
            dgv.Item(0, t).Style.ForeColor = Color.Black
            dgv.Item(0, t).Style.Font = fnt

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub AddToToolsGrid(ByVal dgv As DataGridView, ByVal sdata As String, ByVal visiblee As Boolean)
        Try
            Dim fnt As New Font("Segoe UI", 9, FontStyle.Regular)
            Dim str(0) As String
            ' Unlike AddToGrid the text is only trimmed, not upper-cased, so tool entries keep
            ' their case.
            str(0) = Trim(sdata)
            Dim t As Integer = dgv.Rows.Count
            dgv.Rows.Add(str)
            dgv.Rows(t).Height = 20
            dgv.Item(0, t).ReadOnly = True
            dgv.Item(0, t).Style.ForeColor = Color.Black
            dgv.Item(0, t).Style.Font = fnt
            Dim dgc As TextAndImageCell
            ' The implicit conversion needs the column's cells to be TextAndImageCell; any other
            ' cell type throws and is logged.
            dgc = dgv.Item(0, t)

            ' The Tag "S" or "US" records the ticked state alongside the tick or untick image, so
            ' the state can be read without inspecting the image.
            If visiblee = True Then
                dgc.Tag = "S"
                dgc.Image = My.Resources.tick
            Else
                dgc.Tag = "US"
                dgc.Image = My.Resources.untick
            End If

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub ModifyUndeliverMailList(ByVal pId As Integer)
        Try
            Dim i As Integer
            ' pId picks one of four actions: 1 and 2 clear and refill the undeliverable or mailbox
            ' grid from DefaultUnDeliver or DefaultMailBox, 3 and 4 write those same defaults to
            ' sm008.dat or sm007.dat one per line; any other value does nothing. Splt is a field,
            ' so each call replaces its contents.
            If pId = 1 Then
                Splt = Split(DefaultUnDeliver, DELIMETER)
                dgvUndeliver.Rows.Clear()
                For i = 0 To UBound(Splt)
                    ' Pieces are not checked for emptiness here, so an empty piece between two
                    ' DELIMETER marks adds a blank row.
                    AddToGrid(dgvUndeliver, Splt(i))
                Next
            ElseIf pId = 2 Then
                Splt = Split(DefaultMailBox, DELIMETER)
                dgvMailBox.Rows.Clear()
                For i = 0 To UBound(Splt)
                    AddToGrid(dgvMailBox, Splt(i))
                Next
            ElseIf pId = 3 Then
                Splt = Split(DefaultUnDeliver, DELIMETER)
                Dim strDirty As New System.Text.StringBuilder
                For i = 0 To UBound(Splt)
                    strDirty.AppendLine(Splt(i))
                Next
                ' The file gets the defaults as they are, not upper-cased; loadFilters upper-cases
                ' them through AddToGrid when it reads them back.
                ModCommon.WriteFileData(ModCommon.FILE_PATH & "\sm008.dat", strDirty.ToString)
            ElseIf pId = 4 Then
                Splt = Split(DefaultMailBox, DELIMETER)
                Dim strDirty As New System.Text.StringBuilder
                For i = 0 To UBound(Splt)
                    strDirty.AppendLine(Splt(i))
                Next
                ModCommon.WriteFileData(ModCommon.FILE_PATH & "\sm007.dat", strDirty.ToString)
            End If

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub LoadEmailAddress()
        Try
            ' Clears the own-address grid, then reads sm003.dat line by line; each non-empty line
            ' is cut at its first comma and only the part before it is shown, e.g. "abc,Name"
            ' appears as "ABC". An empty result from GetFileData leaves the grid empty.
            dgvEmailId.Rows.Clear()
            Dim pEmails As String = ModCommon.GetFileData(ModCommon.FILE_PATH & "\sm003.dat")
            Dim spltemail() As String
            Dim spltemailwithName() As String
            If Not pEmails = "" Then
                spltemail = Split(pEmails, vbCrLf)
                Dim j As Integer
                For j = 0 To UBound(spltemail)
                    If Not spltemail(j) = "" Then
                        spltemailwithName = Split(spltemail(j), ",")
                        AddToGrid(Me.dgvEmailId, spltemailwithName(0))
                    End If
                Next
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub DeleteFilter()
        Try
            ' Nothing happens without a selection, and nothing is removed unless the user answers
            ' Yes.
            If dgvFilter.SelectedRows.Count = 0 Then Exit Sub
            Dim r As DataGridViewRow 'holds row object
            Dim iRet As Integer = MsgBox("Selected items will be deleted from swipe filters list. Are you sure?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "ContactsClinic")
            If iRet = vbYes Then
                ' The loop walks SelectedRows from the last index down, so removing a row only
                ' shifts entries already handled. SaveSwipeFilters runs after every removal,
                ' rewriting sm006.dat once per deleted row, so the file matches the grid even if a
                ' later removal throws.
                For i As Integer = dgvFilter.SelectedRows.Count - 1 To 0 Step -1
                    r = dgvFilter.SelectedRows.Item(i)  '//obtain row number
                    If r.Selected = True Then
                        dgvFilter.Rows.Remove(r)
                    End If
                    r = Nothing
                    SaveSwipeFilters()
                Next
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub lblOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblOk.Click, btnok.Click
        Try
            ' When keySetting is "0" the first tab is selected and txtEmail focused, but the
            ' method does not stop there; the saves and the Hide below still run.
            If keySetting = "0" Then
                Tabopt.SelectTab(0)
                txtEmail.Focus()
            End If
            SaveEmailAddress()
            ' Empty mailbox or undeliverable grids are refilled from the defaults before
            ' SaveFilters, so sm007.dat and sm008.dat receive the defaults rather than nothing.
            If (dgvMailBox.Rows.Count = 0) Then ModifyUndeliverMailList(2)
            If (dgvUndeliver.Rows.Count = 0) Then ModifyUndeliverMailList(1)
            SaveFilters()
            ' Hiding rather than closing keeps the form and its grid rows alive for the next time
            ' it is shown.
            Me.Hide()
            Tabopt.SelectTab(0)
            SaveEmailsToFile()
            SaveSettings()
            txtEmail.Text = ""
            txtFilter.Text = ""
            txtMailBox.Text = ""
            txtUndeliver.Text = ""
            MBOLFIRST = False
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

#Region "Mail Box and Undeliver Lists"

    Private Sub lblAddWords_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblAddWords.Click
        AddMailbox()
    End Sub

    Private Sub dgvFilter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvFilter.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then DeleteFilter()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub DeleteMailBox()
        Try
            If dgvMailBox.SelectedRows.Count = 0 Then Exit Sub
            Dim r As DataGridViewRow 'holds row object
            Dim iRet As Integer = MsgBox("Selected items will be deleted from mailbox full words list. Are you sure?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "ContactsClinic")
            If iRet = vbYes Then
                ' Same backward walk as DeleteFilter, but no file is written here; sm007.dat
                ' changes only when SaveFilters runs from lblOk_Click.
                For i As Integer = dgvMailBox.SelectedRows.Count - 1 To 0 Step -1
                    r = dgvMailBox.SelectedRows.Item(i)  '//obtain row number
                    If r.Selected = True Then
                        dgvMailBox.Rows.Remove(r)
                    End If
                    r = Nothing
                Next
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub dgvEmailId_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvEmailId.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then DeleteOwnMails()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub DeleteUndeliver()
        Try
            If dgvUndeliver.SelectedRows.Count = 0 Then Exit Sub
            Dim r As DataGridViewRow 'holds row object
            Dim iRet As Integer = MsgBox("Selected items will be deleted from undeliverable words list. Are you sure?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "ContactsClinic")
            If iRet = vbYes Then
                ' As in DeleteMailBox, the removal stays in the grid until SaveFilters writes
                ' sm008.dat on OK.
                For i As Integer = dgvUndeliver.SelectedRows.Count - 1 To 0 Step -1
                    r = dgvUndeliver.SelectedRows.Item(i)  '//obtain row number
                    If r.Selected = True Then
                        dgvUndeliver.Rows.Remove(r)
                    End If
                    r = Nothing
                Next
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
   
    Private Sub dgvMailBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvMailBox.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then DeleteMailBox()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub DefaultMailId()
        Try
            If dgvEmailId.SelectedRows.Count = 0 Then Exit Sub
            Dim r As DataGridViewRow 'holds row object
            ' Stops at the first selected row whose cell reads "(SMTP Default)"; Value is an
            ' Object, so the comparison is late-bound and Option Compare Text makes it ignore
            ' case.
            For Each r In dgvEmailId.SelectedRows
                If CType(dgvEmailId.Item(0, r.Index), TextAndImageCell).Value = "(SMTP Default)" Then Exit For
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub dgvUndeliver_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvUndeliver.KeyDown
        Try
            If e.KeyCode = Keys.Delete Then DeleteUndeliver()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub TabOwnEmails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabOwnEmails.Click
        txtEmail.Focus()
    End Sub
    Private Sub TabSwipeFilters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabSwipeFilters.Click
        txtFilter.Focus()
        txtFilter.SelectionStart = 0
    End Sub
    Private Sub TabUndeliverableMails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabUndeliverableMails.Click
        txtUndeliver.Focus()
        txtUndeliver.SelectionStart = 0
    End Sub
    Private Sub TabWords_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabWords.Click
        txtMailBox.Focus()
        txtMailBox.SelectionStart = 0
    End Sub
    Private Sub TabContactsCache_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabContactsCache.Click
    End Sub
    Private Sub TabSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabSettings.Click
        dgvTools.Focus()
    End Sub


    Private Sub txtEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEmail.KeyDown
        ' Enter in txtEmail adds the typed text through AddOwnEmails.
        If e.KeyCode = Keys.Enter Then AddOwnEmails()
    End Sub
    Private Sub loadFilters()
        Try
            ' Loads swipe filters, mailbox words and undeliverable words from sm006.dat, sm007.dat
            ' and sm008.dat, one entry per CRLF line, skipping empty lines. Rows are appended to
            ' what the grids already hold, since none of them is cleared here.
            Dim pEMails As String = ModCommon.GetFileData(ModCommon.FILE_PATH & "\sm006.dat")
            Dim spleemails() As String
            Dim i As Integer
            If Not pEMails = "" Then
                spleemails = Split(pEMails, vbCrLf)
                For i = 0 To UBound(spleemails)
                    If Not spleemails(i) = "" Then
                        AddToGrid(dgvFilter, spleemails(i))
                    End If
                Next
            End If

            pEMails = ModCommon.GetFileData(ModCommon.FILE_PATH & "\sm007.dat")
            If Not pEMails = "" Then
                spleemails = Split(pEMails, vbCrLf)
                For i = 0 To UBound(spleemails)
                    If Not spleemails(i) = "" Then
                        AddToGrid(dgvMailBox, spleemails(i))
                    End If
                Next
            End If
            ' Only the mailbox and undeliverable lists fall back to the defaults when their file
            ' yields no rows; the swipe filter list may stay empty.
            If (dgvMailBox.Rows.Count = 0) Then ModifyUndeliverMailList(2)
            pEMails = ModCommon.GetFileData(ModCommon.FILE_PATH & "\sm008.dat")
            If Not pEMails = "" Then
                spleemails = Split(pEMails, vbCrLf)
                For i = 0 To UBound(spleemails)
                    If Not spleemails(i) = "" Then
                        AddToGrid(dgvUndeliver, spleemails(i))
                    End If
                Next
            End If
            If (dgvUndeliver.Rows.Count = 0) Then ModifyUndeliverMailList(1)

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub AddSwipeFilter()
        Try
            If Trim(txtFilter.Text) = "" Then Exit Sub
            AddToGrid(dgvFilter, txtFilter.Text)
            ' Swipe filters are written to sm006.dat at once, while AddMailbox and AddUndeliver
            ' only change their grid and wait for SaveFilters.
            SaveSwipeFilters()
            txtFilter.Text = ""
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub AddMailbox()
        Try
            If Trim(txtMailBox.Text) = "" Then Exit Sub
            AddToGrid(dgvMailBox, txtMailBox.Text)
            txtMailBox.Text = ""
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub AddUndeliver()
        Try
            If Trim(txtUndeliver.Text) = "" Then Exit Sub
            AddToGrid(dgvUndeliver, txtUndeliver.Text)
            txtUndeliver.Text = ""
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub txtFilter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFilter.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then AddSwipeFilter()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    Public Function Filtermail(ByVal pEmail As String) As Boolean
        Dim isFiltered As Boolean
        Try
            ' With no rows the query is not run and the result is False.
            If dgvFilter.Rows.Count > 0 Then
                ' Matches when pEmail, upper-cased as AddToGrid stores the entries, contains a
                ' stored filter entry. Needs the column named "Filters" (EmailLoad names it).
                ' Returns False if an exception is logged.
                Dim searchRow As DataGridViewRow = (From row As DataGridViewRow In dgvFilter.Rows Where row.Cells("Filters").Value IsNot Nothing AndAlso UCase(pEmail).Contains(row.Cells("Filters").Value.ToString)).FirstOrDefault()
                ' For example, a stored "NOREPLY" and pEmail "Noreply.Team": UCase gives
                ' "NOREPLY.TEAM", which contains "NOREPLY", so a row is found and the address
                ' counts as filtered.
                If searchRow IsNot Nothing Then
                    isFiltered = True
                Else
                    isFiltered = False
                End If
            Else
                isFiltered = False
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
        Return isFiltered
    End Function
    Private Sub txtMailBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMailBox.KeyDown
        Try
            If e.KeyCode = Keys.Enter Then AddMailbox()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
#End Region

    Private Sub lblcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncancel.Click, lblcancel.Click
        Try
            ' The defaults go back into empty grids here but are not written to the files; only a
            ' later OK click saves them through SaveFilters.
            If (dgvMailBox.Rows.Count = 0) Then ModifyUndeliverMailList(2)
            If (dgvUndeliver.Rows.Count = 0) Then ModifyUndeliverMailList(1)
            txtEmail.Text = ""
            txtFilter.Text = ""
            txtMailBox.Text = ""
            txtUndeliver.Text = ""
            ' Stops ReadContactsInSubFolders at its next folder. A new read clears it when it
            ' starts (LoadCache).
            mcancel = True
            MBOLFIRST = False
            Me.Hide()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

End Class
