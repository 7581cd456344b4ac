' This form lists contacts whose e-mails bounced (dgvUndelivered) and, after the user confirms,
' moves the checked contacts into a "CC-Invalid Contacts" Contacts subfolder and/or their bounce
' messages into a "CC-Undelivered emails" Inbox subfolder, as chosen by two checkboxes. The OK
' handler leads to MoveUndeliveredContacts, which walks the grid bottom-up, moves contacts one at
' a time and gathers message entry IDs into the shared mSourceEmailIds string. After the loop it
' moves all gathered messages in one pass and tidies the grid with ModifyList. GetOutlookFolder
' and CheckForSubFolder find or create the target folders, and DisplayUnresolvedEmails groups the
' rows of the second grid, dgvhidden, by bounced address into an UnresolvedMails form. Option
' Compare Text makes the "=" and "<>" string tests here, such as folder names and TypeName checks,
' case-insensitive.
Option Compare Text
Option Explicit On
Option Infer Off

Imports System.Windows.Forms.DataGridView
Imports Outlook = Microsoft.Office.Interop.Outlook

Public Class Undelivered
    ''' <summary>
    ''' Comma-terminated list of bounce-message entry IDs, such as "A,B,". It is reset at the start
    ''' of each move run, extended by GetSourceEmailEntryIds and read by MoveUndeliverMailItems.
    ''' </summary>
    Private mSourceEmailIds As String
    ''' <summary>
    ''' Set by the cancel handler. The move loop checks it before each selected row, and when it is
    ''' True the closing tidy-up and summary message are skipped.
    ''' </summary>
    Private mcancel As Boolean
    ''' <summary>
    ''' Each DisplayUnresolvedEmails call replaces this with a new UnresolvedMails form that holds a
    ''' back reference to this form.
    ''' </summary>
    Dim frmUnresolvedMails As UnresolvedMails

    Private Sub lblOk_Click(sender As Object, e As EventArgs) Handles btnok.Click, lblOk.Click
        Try
            ' The move loop only visits rows from index 1 upward, so a count of 1 or less means
            ' there is nothing to move and the form simply closes.
            If dgvUndelivered.Rows.Count > 1 Then
                If chkBouncedOp1.Checked = False And chkBouncedOp2.Checked = False Then
                    MsgBox("Please check any Move options!", MsgBoxStyle.Information)
                Else
                    ' In trial or expired mode the move is refused once ProUndelCount reaches 15.
                    ' Val turns a non-numeric count into 0, which lets the move proceed.
                    If GBOLTRL = True Or GBOLEXPIRED Then
                        If Val(ProUndelCount) >= 15 Then
                            pnlTrial.Visible = True
                            pnlTrial.BringToFront()
                            lbltrlMsg.Text = "Only " & 15 & " Emails can be Modified from the Outlook Contacts during Trial version"
                        Else
                            MoveUndeliveredContacts()

                        End If
                    Else
                        MoveUndeliveredContacts()

                    End If
                End If
            Else
                Me.Close()
            End If

        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Counts the rows whose first cell is "1", meaning checked. The result sizes the progress
    ''' step, and 0 means nothing is selected. If an exception occurs, the function returns the
    ''' Integer default of 0.
    ''' </summary>
    Private Function CounCkdContacts() As Integer
        Try
            Dim currow As DataGridViewRow
            Dim mPcount As Integer = 0

            For Each currow In dgvUndelivered.Rows
                ' With late-bound comparison, an empty cell (Nothing) compares as an empty string,
                ' so it is not counted.
                If dgvUndelivered.Item(0, currow.Index).Value = "1" Then
                    mPcount = mPcount + 1
                End If
            Next
            Return mPcount
        Catch ex As Exception
            LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Restores the saved move choices, and both default to "1" (checked) when unset. If both come
    ''' back unchecked, the first is forced on, so right after load OK never sees both boxes
    ''' cleared.
    ''' </summary>
    Private Sub LoadMoveSettings()
        Try
            Dim mOption As String

            mOption = ConfigOpt.GetOption("MoveEmails", "1")
            ' IIf yields 1 or 0, which convert to True or False when assigned to Checked.
            chkBouncedOp1.Checked = IIf(mOption = "1", 1, 0)

            mOption = ConfigOpt.GetOption("MoveContacts", "1")
            chkBouncedOp2.Checked = IIf(mOption = "1", 1, 0)
            If chkBouncedOp1.Checked = False And chkBouncedOp2.Checked = False Then
                chkBouncedOp1.Checked = True
            End If

        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Empties both grids and hides the "no items" label so the form can be refilled from a clean
    ''' state.
    ''' </summary>
    Public Sub LoadValues()
        Try

            dgvhidden.Rows.Clear()
            dgvUndelivered.Rows.Clear()
            lblNoItems.Visible = False
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one row per distinct bounced address found in column 3 of dgvhidden, which may hold
    ''' several comma-separated addresses. Each row collects column 0 values joined by ", " and
    ''' stores the source row indices in Tag. For example, hidden row 0 holding "a@x,b@x" and row 1
    ''' holding "a@x" give two rows: a@x with Tag "0,1" and b@x with Tag "0".
    ''' </summary>
    Private Function DisplayUnresolvedEmails()
        Dim rw As DataGridViewRow = Nothing
        Try
            Dim m As UnresolvedMails
            Dim mbounced() As String
            Dim i As Integer

            If dgvhidden.Rows.Count > 0 Then
                Me.Cursor = Cursors.WaitCursor
                frmUnresolvedMails = New UnresolvedMails()
                frmUnresolvedMails.frmUndeliverd = Me
                If frmUnresolvedMails.dgvUnresolvedEmails.ColumnCount = 0 Then
                    frmUnresolvedMails.Loadcolumns()
                End If

                m = frmUnresolvedMails
                m.dgvUnresolvedEmails.Rows.Clear()
                For Each rb As DataGridViewRow In dgvhidden.Rows
                    mbounced = Split(rb.Cells(3).Value, ",")
                    For i = 0 To UBound(mbounced)
                        If mbounced(i) <> "" Then
                            If m.dgvUnresolvedEmails.Rows.Count > 0 Then
                                ' String.Equals is ordinal and ignores Option Compare Text, so
                                ' addresses that differ only in case produce separate rows.
                                rw = m.dgvUnresolvedEmails.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells(1).Value.ToString().Equals(mbounced(i))).FirstOrDefault()
                            End If
                            If rw Is Nothing Then
                                m.dgvUnresolvedEmails.Rows.Add()
                                rw = m.dgvUnresolvedEmails.Rows(m.dgvUnresolvedEmails.Rows.Count - 1)
                                ' The DELIMETER marker in column 0 stands for a source row with no
                                ' e-mails, which is shown as "(No Emails)".
                                If rb.Cells(0).Value = DELIMETER Then
                                    rw.Cells(2).Value = "(No Emails)"
                                Else
                                    rw.Cells(2).Value = rb.Cells(0).Value
                                End If
                                rw.Cells(1).Value = mbounced(i)
                                rw.Cells(3).Value = rb.Cells(2).Value
                                rw.Cells(4).Value = rb.Cells(4).Value
                                rw.Cells(0).Value = "1"
                                rw.Tag = rb.Index
                            Else
                                ' A DELIMETER source row overwrites the accumulated list with "(No
                                ' Emails)". Any later non-marker value is then appended after that
                                ' text.
                                If rb.Cells(0).Value <> DELIMETER Then
                                    rw.Cells(2).Value = rw.Cells(2).Value & ", " & rb.Cells(0).Value
                                Else
                                    rw.Cells(2).Value = "(No Emails)"
                                End If
                                ' Tag grows as a comma-joined string of dgvhidden row indices, for
                                ' example "0" becomes "0,1".
                                rw.Tag = rw.Tag & "," & rb.Index
                            End If
                            ' rw must be reset for the next address. While the target grid is
                            ' still empty the lookup is skipped, so a stale rw would be updated
                            ' instead of a new row being added.
                            rw = Nothing
                        End If
                    Next i
                Next
                m.lblCaption.Text = "Unresolved Bounced Emails from " & lblCaption.Tag
                m.dgvUnresolvedEmails.ClearSelection()
                m.Show()
                m = Nothing
            Else
                MsgBox("There is no Unresolved Undelivered Email to show.", MsgBoxStyle.Information, "ContactsClnic")
                ' This jump skips the cursor reset, which is harmless because the wait cursor is
                ' only set in the other branch.
                GoTo xit
            End If
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            LogData(ex)
        End Try
xit:
    End Function

    ''' <summary>
    ''' Moves every item listed in mSourceEmailIds into the Inbox subfolder. For mail items the flag
    ''' status is saved, set to 0 before Move and then written back on the same object reference.
    ''' Other item types are moved inside their own Try block, so one failure is logged and the loop
    ''' goes on.
    ''' </summary>
    Private Function MoveUndeliverMailItems()
        Try

            If mSourceEmailIds <> "" Then
                Dim mItem As Object, mfolder1 As Outlook.MAPIFolder
                Dim mItmarr() As String
                Dim i, mflagstatus As Integer

                ' Mode 2 makes GetOutlookFolder search under the default Inbox.
                mfolder1 = GetOutlookFolder("CC-Undelivered emails", 2)

                mItmarr = Split(mSourceEmailIds, ",")
                For i = 0 To UBound(mItmarr)
                    If mItmarr(i) <> "" Then
                        mItem = olNs.GetItemFromID(mItmarr(i))

                        If mItem IsNot Nothing Then
                            If TypeName(mItem) = "MailItem" Then
                                mflagstatus = mItem.FlagStatus
                                mItem.FlagStatus = 0
                                mItem.Move(mfolder1)
                                mItem.FlagStatus = mflagstatus
                                mItem = Nothing
                            Else
                                Try
                                    mItem.Move(mfolder1)
                                    mItem = Nothing
                                Catch ex As Exception
                                    LogData(ex)
                                End Try
                            End If
                        End If
                    End If
                Next i
                mfolder1 = Nothing
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Appends the comma-separated entry IDs in column 10 of the given row to mSourceEmailIds,
    ''' skipping IDs already present. Both sides are wrapped in commas so that partial matches are
    ''' not mistaken for duplicates. For example, with list "A,B," the ID "B" is found as ",B," in
    ''' ",A,B," and skipped, while "C" gives "A,B,C,".
    ''' </summary>
    Private Function GetSourceEmailEntryIds(ByVal pItmx As DataGridViewRow)
        Try
            Dim i As Long
            Dim mentryids() As String
            mentryids = Split(pItmx.Cells(10).Value, ",")
            For i = 0 To UBound(mentryids)
                If mentryids(i) <> "" Then
                    If InStr("," & mSourceEmailIds, "," & mentryids(i) & ",") = 0 Then
                        mSourceEmailIds = mSourceEmailIds & mentryids(i) & ","
                    End If
                End If
            Next
        Catch ex As Exception
            LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Moves the contact with entry ID pEntryid into the target folder and then removes grid row
    ''' pIndex, even if no item was returned. The removal is safe only because the caller walks the
    ''' rows from the bottom up.
    ''' </summary>
    Private Sub MoveContactItem(ByVal pEntryid As String, ByVal pIndex As Integer, ByVal pUndeliverContactFolder As Outlook.MAPIFolder)
        Try
            Dim otm As Outlook.ContactItem

            otm = olNs.GetItemFromID(pEntryid)
            If otm IsNot Nothing Then
                otm.Move(pUndeliverContactFolder)
                otm = Nothing
            End If
            dgvUndelivered.Rows.RemoveAt(pIndex)
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Tidies the grid after a move. Rows with no column 9 value are not processed by the move, so
    ''' the leftover groups made only of such rows are collapsed. It then updates the "no items"
    ''' label text and whether it can be clicked.
    ''' </summary>
    Private Function ModifyList()
        Try
            If dgvUndelivered.Rows.Count > 3 Then
                If dgvUndelivered.Rows(1).Cells(9).Value Is Nothing And dgvUndelivered.Rows(3).Cells(9).Value Is Nothing Then
                    ' Row 2 is removed first so that index 1 still refers to the original row 1.
                    ' Reversing the order would remove the original rows 1 and 3.
                    dgvUndelivered.Rows.RemoveAt(2)
                    dgvUndelivered.Rows.RemoveAt(1)
                End If
            End If
            Try
                ' If only rows 0 and 1 remain and row 1 has no column 9 value, the whole grid is
                ' cleared and the empty-state label is shown.
                If dgvUndelivered.Rows.Count = 2 Then
                    If dgvUndelivered.Rows(1).Cells(9).Value Is Nothing Then
                        dgvUndelivered.Rows.Clear()
                        lblNoItems.Visible = True
                    End If
                End If
            Catch ex As Exception
                LogData(ex)
            End Try

            If lblNoItems.Visible = True Then
                If dgvUndelivered.Rows.Count = 0 Then
                    lblNoItems.Enabled = False
                    lblNoItems.Text = "There are no Bounced Emails to show in this view."
                Else
                    lblNoItems.Enabled = True
                    ' The label becomes clickable only when rows are still present, and it reports
                    ' how many there are.
                    lblNoItems.Text = "There are no Bounced Emails to show in this view. Click to view Unresolved Emails(" & dgvUndelivered.Rows.Count & ")"
                End If
            End If

        Catch ex As Exception
            LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs after the user confirms. For each checked row with a column 9 value it gathers message
    ''' IDs and/or moves the contact, and advances a progress bar whose scale is 0 to 4000. Messages
    ''' are moved in one pass after the loop. In trial mode CheckExpiryCount is consulted before
    ''' each row, and when it returns True the pending messages are moved and the routine exits
    ''' early.
    ''' </summary>
    Private Sub MoveUndeliveredContacts()
        Dim i As Long
        Dim Process As Double
        Dim InitVal As Double
        Dim cc As Long
        Dim ikb As Long
        Dim mMsg As String
        Dim mfolder As Outlook.MAPIFolder
        mfolder = Nothing
        mMsg = ""
        Try
            If dgvUndelivered.Rows.Count > 1 Then
                cc = CounCkdContacts()
                If cc <> 0 Then
                    If chkBouncedOp1.Checked = True And chkBouncedOp2.Checked = True Then
                        mMsg = "Selected Contacts will be moved to 'CC-Invalid Contacts'(Contacts subfolder) and also relevant Bounced e-mails will be moved to 'CC-Undelivered emails'(Inbox subfolder)." & vbCrLf & "Are you sure?"
                    ElseIf chkBouncedOp1.Checked = True Then
                        mMsg = "Bounced e-mails will be moved to 'CC-Undelivered emails'(Inbox subfolder)." & vbCrLf & "Are you sure?"
                    ElseIf chkBouncedOp2.Checked = True Then
                        mMsg = "Selected Contacts will be moved to 'CC-Invalid Contacts'(Contacts subfolder)." & vbCrLf & "Are you sure?"
                    End If
                    If MsgBox(mMsg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ContactsClinic") = MsgBoxResult.Yes Then
                        Me.Cursor = Cursors.WaitCursor
                        mSourceEmailIds = ""
                        mcancel = False
                        If chkBouncedOp2.Checked = True Then
                            ' The contacts folder is looked up only when contacts will move,
                            ' otherwise mfolder stays Nothing.
                            mfolder = GetOutlookFolder("CC-Invalid Contacts", 1)
                        End If
                        InitVal = InitUndelProgress(cc)
                        ' Walking from the last row down means that RemoveAt in MoveContactItem
                        ' never shifts rows still to be visited. Row 0 is never processed.
                        For i = dgvUndelivered.Rows.Count - 1 To 1 Step -1
                            Dim mvalue As String = dgvUndelivered.Rows(i).Cells(1).Value
                            If dgvUndelivered.Rows(i).Cells(0).Value = "1" Then
                                If dgvUndelivered.Rows(i).Cells(9).Value IsNot Nothing Then
                                    If mcancel = True Then
                                        Exit For
                                    End If
                                    If GBOLTRL = True Or GBOLEXPIRED Then
                                        If CheckExpiryCount("Process Undelivered") = True Then
                                            If chkBouncedOp1.Checked = True Then
                                                ' Stopping early still moves the messages gathered
                                                ' so far, so they stay in step with the contacts
                                                ' already moved.
                                                MoveUndeliverMailItems()
                                            End If
                                            pnlTrial.Visible = True
                                            pnlTrial.BringToFront()
                                            lbltrlMsg.Text = "Only " & 15 & " Emails can be Modified from the Outlook Contacts during Trial version"
                                            prbprocess.Visible = False
                                            Exit Sub
                                        End If
                                    End If
                                    If chkBouncedOp1.Checked = True Then
                                        GetSourceEmailEntryIds(dgvUndelivered.Rows(i))
                                    End If

                                    If chkBouncedOp2.Checked = True Then
                                        ' The row's Tag holds the contact's entry ID, the same
                                        ' value the double-click handler opens.
                                        MoveContactItem(dgvUndelivered.Rows(i).Tag, i, mfolder)
                                    End If
                                    ' The per-row step comes from InitUndelProgress. With 3
                                    ' selected rows it is 1333, so the total reaches 3999, and the
                                    ' cap keeps the bar at or below its 4000 maximum.
                                    Process = Process + InitVal
                                    If Process > 4000 Then
                                        prbprocess.Value = 4000
                                    Else
                                        prbprocess.Value = Process
                                    End If
                                End If
                            End If
                            ikb = ikb + 1
                            If ikb = 200 Then
                                ikb = 0
                            End If
                        Next i
                        prbprocess.Visible = False
                        If chkBouncedOp1.Checked = True Then
                            ' All gathered bounce messages are moved together here, once the
                            ' contact loop has finished.
                            MoveUndeliverMailItems()
                        End If
                        Me.Cursor = Cursors.Arrow

                        If mcancel = False Then
                            ' Row 0 is selected before ModifyList reshapes the grid, and the
                            ' completion message matches the chosen options.
                            dgvUndelivered.Rows(0).Selected = True
                            ModifyList()
                            If chkBouncedOp1.Checked = True And chkBouncedOp2.Checked = True Then
                                mMsg = "Invalid Contacts are moved to 'CC-Invalid Contacts' (Contacts subfolder)" & vbCrLf & "Inbound Undelivered mail messages are moved to 'CC-Undelivered emails' (Inbox subfolder)"
                            ElseIf chkBouncedOp1.Checked = True Then
                                mMsg = "Inbound Undelivered mail messages are moved to 'CC-Undelivered emails' (Inbox subfolder)"
                            ElseIf chkBouncedOp2.Checked = True Then
                                mMsg = "Invalid Contacts are moved to 'CC-Invalid Contacts' (Contacts subfolder)"
                            End If

                            MsgBox(mMsg, MsgBoxStyle.Information, "ContactsClinic")
                        End If
                    End If
                Else
                    Me.Cursor = Cursors.Arrow
                    MsgBox("Please select any contact!", MsgBoxStyle.Information, "ContactsClinic")
                    Exit Sub
                End If

            End If

        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    Private Function InitUndelProgress(ByVal pCount As Integer) As Integer
        Try
            prbprocess.Maximum = 4000
            prbprocess.Visible = True
            ' The "/" division yields a Double, which is rounded when returned as an Integer, so
            ' for example 4000 / 3 gives 1333. pCount is nonzero because the caller checks cc
            ' first.
            InitUndelProgress = 4000 / pCount
        Catch ex As Exception
            LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Searches depth-first through the subfolders of pfolderId for a folder named pFoldername and
    ''' writes its EntryID into pEntryid. Exit Function leaves only the current level, so outer
    ''' levels keep looping and a later folder with the same name overwrites the result.
    ''' </summary>
    Private Function CheckForSubFolder(ByVal pfolderId As String, ByRef pEntryid As String, ByVal pFoldername As String)
        Try
            Dim ofold As Outlook.MAPIFolder
            ofold = olNs.GetFolderFromID(pfolderId)
            For Each folder As Outlook.MAPIFolder In ofold.Folders
                If folder.Name = pFoldername Then
                    pEntryid = folder.EntryID
                    Exit Function
                Else
                    CheckForSubFolder(folder.EntryID, pEntryid, pFoldername)
                End If
            Next
        Catch ex As Exception
            LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the named subfolder under the default Contacts folder (pMode 1) or the default Inbox
    ''' (any other mode), creating it if it is not found. For Contacts, a folder named
    ''' "UndeliveredEmails" is reused and renamed first. If an exception occurs, the function
    ''' returns Nothing.
    ''' </summary>
    Public Function GetOutlookFolder(ByVal pFoldername As String, ByVal pMode As Integer) As Outlook.MAPIFolder
        Dim mfoldid As String
        Try
            Dim lFolders As Outlook.MAPIFolder
            Dim lfold As Outlook.MAPIFolder

            If pMode = 1 Then
                lFolders = olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)
            Else
                lFolders = olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox)
            End If

            If lFolders.Folders.Count > 0 Then
                CheckForSubFolder(lFolders.EntryID, mfoldid, pFoldername)
            End If
            ' mfoldid starts as Nothing, which VB treats as equal to "", so this branch also runs
            ' when the first search never happened.
            If mfoldid = "" And pMode = 1 Then
                CheckForSubFolder(lFolders.EntryID, mfoldid, "UndeliveredEmails")
                If mfoldid <> "" Then
                    lfold = olNs.GetFolderFromID(mfoldid)
                    lfold.Name = pFoldername
                End If
            End If
            If mfoldid = "" Then
                If pMode = 1 Then
                    ' Passing the default folder constant as the type makes the new folder hold
                    ' items of that kind, either contacts or mail.
                    lfold = lFolders.Folders.Add(pFoldername, Outlook.OlDefaultFolders.olFolderContacts)
                Else
                    lfold = lFolders.Folders.Add(pFoldername, Outlook.OlDefaultFolders.olFolderInbox)
                End If
            Else
                lfold = olNs.GetFolderFromID(mfoldid)
            End If

            lFolders = Nothing
            Return lfold
        Catch ex As Exception
            LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Setting mcancel lets a running move loop stop at its next selected row, and then the form
    ''' closes.
    ''' </summary>
    Private Sub lblcancel_Click(sender As Object, e As EventArgs) Handles btncancel.Click, lblcancel.Click
        Try
            mcancel = True
            Me.Close()

        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub


    Private Sub lblUnresolvedMails_Click(sender As Object, e As EventArgs) Handles lblUnresolvedMails.Click
        Try

            DisplayUnresolvedEmails()

        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking the empty-state label opens the unresolved view only when dgvhidden has rows.
    ''' </summary>
    Private Sub lblNoItems_Click(sender As Object, e As EventArgs) Handles lblNoItems.Click
        Try
            If dgvhidden.Rows.Count > 0 Then
                DisplayUnresolvedEmails()
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    Private Sub Undelivered_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            LoadMoveSettings()
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Double-clicking column 9 opens the Outlook item whose entry ID is stored in the row's Tag. A
    ''' RowIndex of -1 is a header click and is ignored.
    ''' </summary>
    Private Sub dgvUndelivered_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvUndelivered.CellMouseDoubleClick
        Try
            If e.ColumnIndex = 9 Then
                If e.RowIndex = -1 Then
                    Exit Sub
                End If
                Dim mItmx As Object
                Dim mitmid As String
                mitmid = dgvUndelivered.Rows(e.RowIndex).Tag
                mItmx = olNs.GetItemFromID(mitmid)
                If mItmx IsNot Nothing Then
                    mItmx.Display()
                End If
            End If

        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Hides the trial-limit panel without any other effect.
    ''' </summary>
    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        pnlTrial.Visible = False
    End Sub

    ''' <summary>
    ''' Opens the purchase page in the default browser and then hides the trial panel.
    ''' </summary>
    Private Sub lblPurchase_Click(sender As Object, e As EventArgs) Handles lblPurchase.Click
        Try
            System.Diagnostics.Process.Start("http://shop.example/contactsclinic")
            pnlTrial.Visible = False
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub


    Private Sub lblcancel_Click_1(sender As Object, e As EventArgs) Handles lblcancel.Click

    End Sub
End Class
