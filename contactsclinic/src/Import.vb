' Reads a user-chosen file, pulls out the e-mail addresses in it, lists them in a grid where each
' can be ticked or unticked, and saves the ticked ones as contact items in a chosen Outlook
' folder. The Next buttons run Nextclick, which calls NextProcess. While pnlshow is visible,
' NextProcess scans through GetEmailAddFromFile and LoadLsDetails. Once a scan has run, the same
' call imports through StoreProcess, StoreMailids and StoreMailids1. Shared state ties the steps
' together: mcancel is set by Back and Cancel and checked inside the loops, StrFil records the
' last scanned file, and lblselected keeps a running count of ticked rows. Column 0 of dgvEmailid
' holds "1" or "0" for the tick and column 1 holds the upper-cased address. Option Compare Text
' makes every "=" string test here case-insensitive.
Option Compare Text
Imports Outlook = Microsoft.Office.Interop.Outlook
Public Class Import
    ''' <summary>
    ''' Cancellation flag. The Back and Cancel handlers and the trial-expiry check set it; the scan
    ''' loop checks it after each DoEvents, and the import loop checks it once per row.
    ''' </summary>
    Dim mcancel As Boolean
    ''' <summary>
    ''' Becomes True after the first scan, and from then on NextProcess's second branch may import.
    ''' </summary>
    Dim store As Boolean
    ''' <summary>
    ''' Path of the last completed scan. NextProcess keeps the current list, without rescanning,
    ''' while this equals the trimmed file box text; clearing it forces a fresh scan.
    ''' </summary>
    Dim StrFil As String
    ''' <summary>
    ''' Advanced by NextItem and wrapped back to 0 when it reaches 100.
    ''' </summary>
    Dim Coun As Integer
    Dim frmpick As Pick
    ''' <summary>
    ''' Dc1 becomes the tick column and Dc2 the address column; both are built in loadfirst.
    ''' </summary>
    Dim Dc1 As TextAndImageColumn
    Dim Dc2 As TextAndImageColumn


    ''' <summary>
    ''' Builds the two grid columns, sets the grid's look and behaviour, and makes sure frmemailid
    ''' exists and is loaded, because LoadLsDetails filters against its grid and Filtermail.
    ''' </summary>
    Private Sub loadfirst()
        Try

            Dc1 = New TextAndImageColumn
            Dc1.Image = My.Resources.checked
            Dc1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc1.ReadOnly = True
            Dc1.Visible = True
            Dc1.Width = 25


            Dc2 = New TextAndImageColumn
            Dc2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc2.ReadOnly = True
            Dc2.Visible = True
            Dc2.Image = My.Resources.cc
            Dc2.Width = 210


            ' Inserting Dc2 at index 0 and then Dc1 at index 0 leaves Dc1 as column 0 and Dc2 as
            ' column 1, and the rest of the code reads cells by these positions.
            dgvEmailid.Columns.Insert(0, Dc2)
            dgvEmailid.Columns.Insert(0, Dc1)


            dgvEmailid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvEmailid.CellBorderStyle = DataGridViewCellBorderStyle.None
            dgvEmailid.ShowCellToolTips = False
            dgvEmailid.AllowUserToDeleteRows = False
            dgvEmailid.AllowUserToResizeRows = False

            MouseWheelRedirector.Attach(dgvEmailid)

            dgvEmailid.AllowUserToAddRows = False
            ' The grid is read-only, so ticks are changed only in dgvEmailid_CellMouseClick and
            ' the select/deselect helpers, never by cell editing.
            dgvEmailid.ReadOnly = True
            dgvEmailid.RowHeadersVisible = False

            pnlshow.Visible = True
            pnlMailId.Visible = False

            ' frmemailid is created and loaded only once, and later openings of this form reuse
            ' the same instance and its lists.
            If frmemailid Is Nothing Then
                frmemailid = New Emailid
                frmemailid.EmailLoad()
                frmemailid.LoadEmailsFromFile()
            End If
            chkSwipe.Checked = True
            ChkSkipKnown.Checked = True
            ' Val takes the leading number in the label text, so a label without a number shows 0
            ' in the caption.
            ChkSkipKnown.Text = "Skip existing Contacts (" & Val(frmemailid.lblTotVal.Text) & ")"
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Returns from the address list to the file step and resets the controls left showing after a
    ''' cancelled import.
    ''' </summary>
    Private Sub BackProcess()
        Try

            If pnlMailId.Visible = True Then
                ' A scan still in progress shows "Processing..." on the placeholder panel, and
                ' setting mcancel makes LoadLsDetails stop at its next check.
                If lblNoItem.Text = "Processing..." And pnlnodetail.Visible Then
                    mcancel = True
                End If

                pnlshow.Visible = True
                pnlMailId.Visible = False

                lblNext.Text = "Next"
                If pnlTrial.Visible Then
                    pnlTrial.Visible = False
                    pnlTrial.BringToFront()
                End If
            End If


            ' After a cancelled import, the list and the status and progress controls are cleared
            ' so the form looks like a fresh start.
            If lblProcess.Text = "Process cancelled !" Then
                dgvEmailid.Rows.Clear()
                lblStatus.Visible = False
                lblProcess.Visible = False
                lblcompleted.Visible = False
                prgProcess.Visible = False
                lblNext.Text = "Next"
            End If

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' During a scan this cancels, restores the cursor, progress bar and store panel, empties the
    ''' list, and clears StrFil so that the next Next scans again.
    ''' </summary>
    Private Sub lblBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblBack.Click
        Try

            If lblNoItem.Text = "Processing..." Then
                mcancel = True
                Me.Cursor = Cursors.Arrow
                prgBar.Value = 0
                pnlStore.Enabled = True
                dgvEmailid.Rows.Clear()
                StrFil = ""
            End If
            BackProcess()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the result of IO.File.Exists, which is False for an empty path, so callers may pass
    ''' the file box text unchecked.
    ''' </summary>
    Public Function FileAvailable(ByVal FileName As String) As Boolean
        Try

            If IO.File.Exists(FileName) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Resets the totals shown, then runs the scan with a wait cursor.
    ''' </summary>
    Private Sub GetEmailAddFromFile()
        Try


            prgBar.Visible = True
            Me.Cursor = Cursors.WaitCursor
            lblTotal.Text = "0"
            lblselected.Text = "0"
            LoadLsDetails()

            ' Clears a cancel flag left by an interrupted scan so that the import step does not
            ' begin already cancelled.
            If mcancel Then
                mcancel = False
            End If
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub NextItem()
        Try

            Coun = Coun + 1
            If Coun = 100 Then
                Coun = 0
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Draws one cell by hand. For the header row (index -1) it draws the header text. In column 0
    ''' it draws the checked or unchecked icon for the "1"/"0" value and no text. In column 1 it
    ''' draws the column's icon and then the text, white on a selected row and black otherwise.
    ''' </summary>
    Private Sub RenderCellText(ByVal e As DataGridViewCellPaintingEventArgs, ByVal dgv As DataGridView)
        Try
            Dim cellText As String = e.FormattedValue.ToString
            Dim cellTextLen As Integer = cellText.Length

            ' Text starts 5 pixels inside the cell's left edge; cells that draw an icon move it 8
            ' pixels further right.
            Dim dP As System.Drawing.Point = New System.Drawing.Point(e.CellBounds.X + 5, e.CellBounds.Y)
            ' Static keeps one font object across calls instead of creating one for each painted
            ' cell.
            Static f As New Font("Segoe UI", 9, FontStyle.Regular)


            If e.RowIndex = -1 Then


                TextRenderer.DrawText(e.Graphics, dgv.Columns(e.ColumnIndex).HeaderText, f, dP, Color.Black)


            Else
                Dim s As String = dgv.Item(e.ColumnIndex, e.RowIndex).Value
                If s Is Nothing Then
                    s = ""
                End If

                Dim sz As System.Drawing.Size = TextRenderer.MeasureText(s, f)

                ' Content is drawn only for cells that have an image. Because
                ' dgvEmailid_CellPainting leaves out the default foreground, a cell without an
                ' image shows no text.
                If CType(dgv.Item(e.ColumnIndex, e.RowIndex), TextAndImageCell).Image IsNot Nothing Then
                    If e.ColumnIndex = 0 Then
                        ' Under Option Compare Text this is a case-insensitive test, but the code
                        ' only ever stores "1" or "0" in this column.
                        If s = "1" Then
                            e.Graphics.DrawImage(My.Resources.checked, e.CellBounds.X + 2, e.CellBounds.Y + 2, 13, 13)
                        Else
                            e.Graphics.DrawImage(My.Resources.unchecked, e.CellBounds.X + 2, e.CellBounds.Y + 2, 13, 13)
                        End If
                    Else
                        dP.X = dP.X + 8
                        e.Graphics.DrawImage(CType(dgv.Item(e.ColumnIndex, e.RowIndex), TextAndImageCell).Image, e.CellBounds.X + 2, e.CellBounds.Y + 2, 12, 12)
                    End If
                    If e.ColumnIndex = 0 Then
                        Exit Sub
                    Else

                        Dim isSelected As Boolean = dgv.Item(e.ColumnIndex, e.RowIndex).Selected
                        If isSelected Then
                            TextRenderer.DrawText(e.Graphics, s, f, dP, Color.White)

                        Else
                            TextRenderer.DrawText(e.Graphics, s, f, dP, Color.Black)

                        End If
                    End If

                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Scans txtFile for addresses and fills dgvEmailid, skipping blanks, addresses already listed,
    ''' those rejected by frmemailid.Filtermail when chkSwipe is ticked, those already in
    ''' frmemailid's grid, and, when ChkSkipKnown is ticked, those in GSTRCONTS.
    ''' </summary>
    Private Sub LoadLsDetails()
        Try

            prgBar.Value = 0
            pnlStore.Enabled = False
            mcancel = False

            ' A temporary maximum of 5 makes the step to 1 after the file is read valid before the
            ' real match count is known.
            prgBar.Maximum = 5


            Dim cn, strText As String
            Dim mastContact As DataGridViewRow


            strText = GetFileData(txtFile.Text)

            prgBar.Value = 1

            Dim iTotal As Integer = 0

            cn = RegExMatchAll("\w+([-+.]\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*", strText)

            If cn <> "" Then

                ' The split shows that RegExMatchAll returns all matches joined by DELIMETER, and
                ' an empty result skips the loop.
                Dim strArr As String() = Split(cn, DELIMETER)

                ' There is one progress step per entry, for example 3 matches give a maximum of 3,
                ' and blank entries skip the increment, so Value never passes Maximum.
                prgBar.Maximum = UBound(strArr) + 1

                For iRows As Integer = 0 To UBound(strArr)
                    If Trim(strArr(iRows)) = "" Then
                        NextItem()
                        Continue For
                    End If

                    cn = strArr(iRows)

                    ' DoEvents lets Back and Cancel clicks run during the loop. If mcancel is then
                    ' set, Exit Sub leaves the rows added so far and skips the closing updates,
                    ' including the setting of StrFil.
                    Application.DoEvents()

                    If mcancel Then
                        Exit Sub
                    End If
                    prgBar.Value = prgBar.Value + 1

                    ' The "Processing..." placeholder is hidden on the first pass that finds rows
                    ' already in the grid.
                    If pnlnodetail.Visible Then
                        If dgvEmailid.Rows.Count > 0 Then
                            pnlnodetail.Visible = False
                        End If
                    End If
                    If dgvEmailid.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) (r.Cells(1).Value.ToString.Equals(UCase(cn)))) Is Nothing Then
                        ' When chkSwipe is ticked, any address for which frmemailid.Filtermail
                        ' returns True is skipped.
                        If chkSwipe.Checked Then
                            If frmemailid.Filtermail(UCase(cn)) Then
                                NextItem()
                                Continue For
                            End If
                        End If
                        ' Addresses already present in column 0 of frmemailid's grid, which holds
                        ' them upper-cased, are left out.
                        If frmemailid.dgvEmailId.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) (r.Cells(0).Value.ToString.Equals(UCase(cn)))) Is Nothing Then


                            ' When ChkSkipKnown is ticked, addresses already in GSTRCONTS are
                            ' skipped, using the line-exact test in CheckKnownAddress.
                            If ChkSkipKnown.Checked Then
                                If CheckKnownAddress(cn) Then
                                    NextItem()
                                    Continue For
                                End If
                            End If

                            ' Each new row starts ticked, so lblselected rises by one with every
                            ' row and matches the number of "1" rows when the scan ends.
                            dgvEmailid.Rows.Add()
                            mastContact = dgvEmailid.Rows(dgvEmailid.Rows.Count - 1)
                            mastContact.Cells(0).Value = "1"
                            mastContact.Cells(1).Value = UCase(cn)

                            lblTotal.Text = dgvEmailid.Rows.Count
                            lblselected.Text = CInt(lblselected.Text) + 1
                        End If
                    End If

                    NextItem()

                Next
            End If

            ' StrFil is set even when nothing matched, so pressing Next again on the same file
            ' does not rescan unless a filter option is clicked.
            StrFil = txtFile.Text ' Mentioning Current file with filter applied

            lblNoItem.Text = ""
            dgvEmailid.ColumnHeadersVisible = False
            prgBar.Visible = False

            ' With no rows, the message panel stays up and pnlStore stays disabled, and
            ' NextProcess refuses to import while pnlnodetail is visible.
            If dgvEmailid.Rows.Count = 0 Then
                pnlnodetail.Visible = True
                pnlnodetail.BringToFront()
                lblNoItem.Text = "Valid Items are not found in this file"
                prgBar.Visible = False
                lblsel.Visible = True
                lbldesel.Visible = True
                lblTotal.Text = "0"
                lblselected.Text = "0"
            Else
                pnlnodetail.Visible = False
                pnlStore.Enabled = True
                lblsel.Visible = True
                lbldesel.Visible = True

            End If

        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub

    Private Function CheckKnownAddress(ByVal pEmailAddr As String) As Boolean
        Try

            If InStr(1, vbCrLf & GSTRCONTS, vbCrLf & Trim(pEmailAddr) & vbCrLf, vbTextCompare) > 0 Then
                Return (True) ' Already added into address bool
            Else
                Return (False) ' not in the list of contact  email address
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Two-stage handler for Next. From the file panel it switches to the list and scans, unless
    ''' the file is unchanged since the last scan. From the list it checks that an address is
    ''' ticked, that a folder is chosen and the trial limit, and then imports.
    ''' </summary>
    Private Sub NextProcess()
        Try

            If pnlshow.Visible Then
                ' And evaluates both sides, but FileAvailable on an empty path returns False, so
                ' the result is the same as a short-circuit test.
                If txtFile.Text <> "" And FileAvailable(txtFile.Text) Then
                    pnlshow.Visible = False
                    pnlMailId.Visible = True
                    prgProcess.Visible = False
                    lblProcess.Visible = False
                    lblStatus.Visible = False

                    lblNext.Text = "Import"
                    ' Returning to the same file keeps the current list and its ticks without
                    ' reading the file again.
                    If StrFil = Trim(txtFile.Text) Then
                        Exit Sub
                    End If

                    lblsel.Visible = True
                    lbldesel.Visible = True

                    dgvEmailid.Rows.Clear()
                    pnlnodetail.Visible = True
                    pnlnodetail.BringToFront()
                    lblNoItem.Text = "Processing..."
                    GetEmailAddFromFile()

                    store = True
                Else
                    MsgBox("Choose any valid file to be import.", MsgBoxStyle.Information)
                End If
            Else
                If store Then
                    ' The placeholder panel is visible while a scan runs or when it found nothing,
                    ' and in both cases there is nothing to import.
                    If pnlnodetail.Visible Then
                        Exit Sub
                    End If
                    If AvailCheck() = False Then
                        Dim msg As String = "Select any one Email Address."
                        MsgBox(msg, MsgBoxStyle.Information)
                        Exit Sub
                    End If
                    If txtConfolder.Text <> "" Then

                        ' In trial or expired mode, once Val(ImpEmailCount) reaches 15, the trial
                        ' panel is shown instead of importing.
                        If GBOLTRL Or GBOLEXPIRED Then
                            If Val(ImpEmailCount) >= 15 Then
                                pnlTrial.Visible = True
                                pnlTrial.BringToFront()
                                Exit Sub
                            End If
                        End If

                        lblcompleted.Visible = False
                        StoreProcess()
                    Else
                        Dim msg As String = "Choose any contact folder."
                        MsgBox(msg, MsgBoxStyle.Information)
                        Exit Sub
                    End If
                End If

            End If

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True at the first ticked row. With an empty grid, rcount is -1, the loop does not
    ''' run, and the result is False.
    ''' </summary>
    Private Function AvailCheck() As Boolean
        Try
            Dim rcount As Long = dgvEmailid.Rows.Count - 1
            Dim row As Long
            For row = 0 To rcount
                If dgvEmailid.Rows(row).Cells(0).Value = "1" Then
                    Return True
                End If

            Next
            Return False
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Creates one contact per ticked row in the folder whose entry ID is pEntryid
    ''' (txtConfolder.Tag), adds each saved address to GSTRCONTS, and finishes through
    ''' StoreMailids1.
    ''' </summary>
    Private Sub StoreMailids(ByVal pEntryid As String)
        Try


            Dim objMapiFldr As Outlook.MAPIFolder
            objMapiFldr = olNs.GetFolderFromID(pEntryid)

            If objMapiFldr Is Nothing Then
                MsgBox("Please choose a valid contact folder!", MsgBoxStyle.Information, "ContactsClinic")
                Exit Sub
            End If

            prgProcess.Value = 0
            Dim icount As Long = 0
            Dim eTotal As Long
            Dim rowCounter As Integer

            ' Only ticked rows advance the bar, so a maximum of rows + 1 can never be exceeded.
            prgProcess.Maximum = dgvEmailid.Rows.Count + 1
            Me.Cursor = Cursors.WaitCursor

            mcancel = False
            ' The total shown in "Processing x of y" is the running tick count, not a recount of
            ' the rows.
            eTotal = Val(lblselected.Text)

            lblProcess.Visible = True
            Dim row As Long
            Dim objEmailCnt As Outlook.ContactItem
            Dim objContact As Outlook.ContactItem

            Dim rcount As Long = dgvEmailid.Rows.Count - 1
            For row = 0 To rcount
                If mcancel Then
                    ' Answering No clears the flag and carries on with the current row. Answering
                    ' Yes writes the summary and stops, and contacts saved so far stay in the
                    ' folder.
                    If MsgBox(row - 1 & " items are imported successfully! Are you sure to cancel process?", MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2 + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        lblProcess.Text = "Process cancelled !"
                        StoreMailids1(eTotal)
                        mcancel = False
                        Exit Sub
                    End If
                    mcancel = False
                End If
                If dgvEmailid.Rows(row).Cells(0).Value = "1" Then

                    icount = icount + 1

                    ' Items.Add with olContactItem creates a new contact in that folder, and its
                    ' e-mail is the upper-cased address from column 1.
                    objEmailCnt = objMapiFldr.Items.Add(Outlook.OlItemType.olContactItem)
                    objContact = objEmailCnt
                    objContact.Email1Address = dgvEmailid.Rows(row).Cells(1).Value


                    If GBOLTRL Or GBOLEXPIRED Then
                        ' When the expiry check returns True, the run is flagged cancelled, the
                        ' summary is written and the current contact is not saved.
                        If CheckExpiryCount("Import") Then
                            mcancel = True
                            StoreMailids1(eTotal)
                            Exit Sub
                        End If
                    End If
                    objContact.Save()


                    If InStr(1, vbCrLf & GSTRCONTS, vbCrLf & Trim(objContact.Email1Address) & vbCrLf, vbTextCompare) = 0 Then
                        GSTRCONTS = GSTRCONTS & Trim(objContact.Email1Address) & vbCrLf
                    End If


                    lblProcess.Text = "Processing   " & icount & "   of  " & eTotal

                    prgProcess.Value = prgProcess.Value + 1
                End If

                ' Counts processed rows and wraps back to 0 at 200.
                rowCounter = rowCounter + 1
                If rowCounter = 200 Then
                    rowCounter = 0
                End If

            Next

            prgProcess.Visible = False
            lblProcess.Visible = False

            StoreMailids1(eTotal)
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Finishes an import run, whether completed or stopped. It refreshes the contact total and the
    ''' checkbox caption, turns Next into "Finish", hides Cancel, and saves frmemailid's list to its
    ''' file.
    ''' </summary>
    Private Sub StoreMailids1(ByVal mCount As Long)
        Try

            ShowContacts()
            ChkSkipKnown.Text = "Skip existing Contacts (" & Val(frmemailid.lblTotVal.Text) & ")"
            lblNext.Text = "Finish"
            lblCancel.Visible = False
            btnCancel.Visible = False

            ' A cancelled run writes no completion text.
            If mcancel Then

            Else
                ' A count above 1 gets the plural message, and anything else gets the singular
                ' one.
                If mCount > 1 Then
                    lblcompleted.Text = mCount & " EmailIDs are imported successfully to the folder: " & txtConfolder.Text
                Else
                    lblcompleted.Text = "One EmailID is imported successfully to the folder: " & txtConfolder.Text
                End If
            End If

            frmemailid.SaveEmailsToFile()
            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Sorts frmemailid.dgvcache ascending on its first column and sets the total label to that
    ''' grid's row count.
    ''' </summary>
    Public Sub ShowContacts()
        Try
            frmemailid.dgvcache.Sort(frmemailid.dgvcache.Columns(0), System.ComponentModel.ListSortDirection.Ascending)

            Dim strArr As String() = Split(GSTRCONTS, vbCrLf)
            If UBound(strArr) <> -1 Then
                frmemailid.lblTotVal.Text = frmemailid.dgvcache.Rows.Count
            Else
                frmemailid.lblTotVal.Text = "0"
            End If

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Counts rows whose column 0 holds "1". The Option Compare Text "=" makes the match
    ''' case-insensitive.
    ''' </summary>
    Private Function CheckedCount() As Long
        Try
            Dim row As DataGridViewRow
            Dim endCount As Long = 0
            For Each row In dgvEmailid.Rows
                If row.Cells(0).Value = "1" Then
                    endCount = endCount + 1
                End If
            Next
            Return endCount
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' True when any row's column 0 value equals pEmail under ordinal, case-sensitive
    ''' String.Equals.
    ''' </summary>
    Private Function Alreadylist(ByVal pEmail As String) As Boolean
        Try
            Dim h As DataGridViewRow = dgvEmailid.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) (r.Cells(0).Value.ToString.Equals(pEmail)))
            If h Is Nothing Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function


    ''' <summary>
    ''' All four Next labels and buttons share one path, so they behave the same.
    ''' </summary>
    Private Sub lblNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNext.Click, lblNext1.Click, btnNext.Click, btnNext1.Click
        Nextclick()
    End Sub

    ''' <summary>
    ''' "Finish" closes the form. Otherwise the status caption shows "Processing..." while
    ''' NextProcess runs and afterwards shows the number of listed addresses.
    ''' </summary>
    Private Sub Nextclick()
        Try
            If lblNext.Text = "Finish" Then
                Me.Close()
                Exit Sub
            End If
            SetCaptionString("Processing...")
            NextProcess()
            If InStr(1, OlClinicStatus.Caption, "Processing", vbTextCompare) > 0 Then
                SetCaptionString("")
            End If
            SetCaptionString("Available Email IDs : " & dgvEmailid.Rows.Count)
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clicking either filter option clears StrFil, so the next Next rescans the same file with the
    ''' new filter settings.
    ''' </summary>
    Private Sub ChkSkipKnown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkSkipKnown.Click, chkSwipe.Click
        StrFil = ""
    End Sub

    ''' <summary>
    ''' Drops the reference once the picker closes, so the next click on btnPick opens a new one.
    ''' </summary>
    Private Sub pickformclosed(sender As Object, e As FormClosedEventArgs)
        Try
            frmpick = Nothing
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The picker is modal. Its result is read only if frmpick is still set after ShowDialog
    ''' returns. When lblOk.Tag is "1", the chosen node's text becomes the folder shown, and its
    ''' ImageKey goes into txtConfolder.Tag, which StoreMailids passes to GetFolderFromID as the
    ''' entry ID.
    ''' </summary>
    Private Sub btnPick_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPick.Click
        Try

            If frmpick Is Nothing Then
                frmpick = New Pick
                frmpick.LoadOutlookFolders(Pick.enuItemType.olContactItem, "Select a folder to Import Contacts:", True)
                AddHandler frmpick.FormClosed, AddressOf pickformclosed
                frmpick.ShowDialog()
            Else
                frmpick.BringToFront()
            End If

            If frmpick IsNot Nothing Then
                If frmpick.lblOk.Tag = "1" Then
                    txtConfolder.Text = frmpick.trvFolders.SelectedNode.Text
                    txtConfolder.Tag = frmpick.trvFolders.SelectedNode.ImageKey
                    frmpick.Close()
                End If
            End If

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try

            Me.Cursor = Cursors.WaitCursor
            Dim fd As New OpenFileDialog

            ' An existing path is offered as the dialog's starting file; otherwise the dialog
            ' opens with an empty name.
            If FileAvailable(txtFile.Text) Then
                fd.FileName = txtFile.Text
            Else
                fd.FileName = ""
            End If
            fd.Filter = "Text Files (*.txt)|*.txt|HTML Documents (*.html,*.htm)|*.htm*|Word Documents (*.doc)|*.doc|Rich Text Format (*.rtf)|*.rtf"
            fd.Title = "Select a file to be Import.."
            If fd.ShowDialog = Windows.Forms.DialogResult.OK Then
                txtFile.Text = fd.FileName

            End If
            ' Cancel is enabled once a file path is present, including a path left in the box from
            ' earlier.
            If txtFile.Text <> "" Then
                lblCancel.Enabled = True
                btnCancel.Enabled = True
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub Import_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            ' Escape hides the trial panel only while it is showing.
            If e.KeyData = Keys.Escape And pnlTrial.Visible Then
                pnlTrial.Visible = False
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub


    Private Sub lblCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCancel.Click, lblCancel1.Click, btnCancel.Click, btnCancel1.Click
        Try
            ' During a scan ("Processing..." on the placeholder) or an import ("Processing x of
            ' y"), Cancel only sets mcancel for the running loop to act on. Otherwise it closes
            ' the form.
            If lblNoItem.Text = "Processing..." Or InStr(lblProcess.Text, "Processing", vbTextCompare) > 0 Then
                mcancel = True
                Exit Sub
            Else
                Me.Close()
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Ticks every row and sets the count to the row total, so lblselected stays equal to the
    ''' number of "1" rows.
    ''' </summary>
    Private Sub Selectall()
        Try

            lblsel.Enabled = False

            Dim rcount As Long = dgvEmailid.Rows.Count - 1
            Dim row As Long
            For row = 0 To rcount
                dgvEmailid.Rows(row).Cells(0).Value = "1"
            Next

            lbldesel.Enabled = True
            lblselected.Text = dgvEmailid.Rows.Count
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub lblsel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblsel.Click, btnselectall.Click
        Selectall()
    End Sub

    ''' <summary>
    ''' Unticks every row and resets the count to 0, then swaps which of the two buttons is enabled.
    ''' </summary>
    Private Sub deselect()
        Try

            lblsel.Enabled = True
            Dim rcount As Long = dgvEmailid.Rows.Count - 1
            Dim row As Long
            For row = 0 To rcount
                dgvEmailid.Rows(row).Cells(0).Value = "0"
            Next

            lbldesel.Enabled = False
            lblselected.Text = "0"
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub lbldesel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lbldesel.Click, btndeselectall.Click
        deselect()
    End Sub

    ''' <summary>
    ''' Runs the import, then sets up the controls for the outcome. After a user cancel it
    ''' re-enables Next. In trial mode, a run stopped with more than 15 imports shows the trial
    ''' panel and hides the progress controls.
    ''' </summary>
    Private Sub StoreProcess()
        Try

            If txtConfolder.Text <> "" Then
                prgProcess.Visible = True
                lblStatus.Visible = True

                StoreMailids(txtConfolder.Tag)

                lblcompleted.Visible = True
                If lblProcess.Text = "Process cancelled !" Then
                    lblNext.Enabled = True
                    btnNext.Enabled = True
                End If

                If GBOLTRL Or GBOLEXPIRED Then
                    ' mcancel can still be True here because the expiry path in StoreMailids sets
                    ' it and StoreMailids1 does not clear it.
                    If mcancel And Val(ImpEmailCount) > 15 Then
                        mcancel = False
                        pnlTrial.Visible = True
                        lblProcess.Text = ""
                        lblStatus.Visible = False
                        prgProcess.Visible = False
                        lblProcess.Visible = False
                    End If
                End If
            Else
                Dim msg As String = "Choose any contact folder."
                MsgBox(msg, MsgBoxStyle.Information)
                lblCancel.Enabled = True
                btnCancel.Enabled = True
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Restores the last file path and the last target folder from ConfigOpt. The folder falls back
    ''' to the default Contacts folder when no ID is saved or the lookup returns Nothing, and in
    ''' that case it shows FolderPath rather than Name.
    ''' </summary>
    Private Sub Import_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lbltrlMsg.Text = "Only " & 15 & " Contacts can be saved to the Outlook Contacts during Trial version"


            Dim path As String
            Dim strfolderid As String
            Dim objFolder As Outlook.MAPIFolder = Nothing

            loadfirst()
            strfolderid = ConfigOpt.GetOption("ImportFile", "")

            If strfolderid <> "" Then
                txtFile.Text = strfolderid
            End If


            path = ConfigOpt.GetOption("ImportFolder", "")

            If Not path.Equals("") Then
                objFolder = olNs.GetFolderFromID(path)
            End If

            If Not objFolder Is Nothing Then
                txtConfolder.Text = objFolder.Name
                txtConfolder.Tag = objFolder.EntryID
            Else
                txtConfolder.Text = olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts).FolderPath
                txtConfolder.Tag = olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts).EntryID
            End If


        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the scan state, saves the folder's entry ID and the file path for Import_Load to
    ''' restore next time, and then calls ConfigOpt.Store.
    ''' </summary>
    Private Sub Import_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            mcancel = False
            StrFil = ""

            ConfigOpt.SetOption("ImportFolder", txtConfolder.Tag)
            ConfigOpt.SetOption("ImportFile", txtFile.Text)
            ConfigOpt.Store()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Clicking any cell in a row flips that row's tick and moves lblselected by one in the same
    ''' direction, which keeps it equal to the number of "1" rows.
    ''' </summary>
    Private Sub dgvEmailid_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvEmailid.CellMouseClick

        Try
            If dgvEmailid.Rows(e.RowIndex).Cells(0).Value = "1" Then
                dgvEmailid.Rows(e.RowIndex).Cells(0).Value = "0"
                lblselected.Text = CInt(lblselected.Text) - 1
            Else
                dgvEmailid.Rows(e.RowIndex).Cells(0).Value = "1"
                lblselected.Text = CInt(lblselected.Text) + 1
            End If

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub txtFile_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFile.KeyDown
        Try
            ' Enter in the file box acts like Next, and an empty box shows a prompt instead.
            If e.KeyCode = Keys.Enter Then
                If txtFile.Text = "" Then
                    MsgBox("Choose any valid file to be import.", MsgBoxStyle.Information)
                    Exit Sub
                Else
                    Nextclick()
                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub dgvEmailid_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvEmailid.CellPainting
        ' Paints the background, border and selection but leaves out the content, and Handled
        ' stops the grid from painting over the text and icons that RenderCellText draws.
        e.Paint(e.CellBounds, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground)

        RenderCellText(e, dgvEmailid)
        e.Handled = True
    End Sub

    Private Sub lblhelp1_Click(sender As Object, e As EventArgs) Handles lblhelp1.Click

    End Sub

    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        ' Hides the trial notice without changing anything else.
        pnlTrial.Visible = False
    End Sub

    Private Sub lblPurchase_Click(sender As Object, e As EventArgs) Handles lblPurchase.Click
        Try
            ' Opens the purchase page through the shell's default handler and then hides the trial
            ' panel.
            System.Diagnostics.Process.Start("http://www.vendor.example/contactsclinic")
            pnlTrial.Visible = False
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

End Class
