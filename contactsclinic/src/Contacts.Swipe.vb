' Handles the grid of swiped addresses on the Contacts form: ticking rows, saving the ticked ones
' as Outlook contacts, and choosing the two target folders. A row counts only when column 0 is "1"
' and column 3 is not exactly two characters long; rows with a two-character column 3 act like
' group rows whose tick cascades to matching rows. Both save buttons check the trial limit, then
' AvailSwipeCheckBox and CheckedSelSwipedItems, which sets Scount, and then AddCheckedContacts.
' AddCheckedContacts sizes the progress steps through InitiateAddContacts, skips duplicates
' through AlreadyStored and always ends in FinishAddingContacts. The shared Cancel flag, Scount
' and a progress bar scaled to 7500 tie these steps together, and Cancel is raised by
' lblSend4_Click while its label reads "Cancel".
Option Compare Text

Imports Microsoft.Office.Interop

Imports Microsoft.Win32
Imports System.Net.Mail
Imports System.Security.Cryptography

Imports contactsclinic.Pick
Imports System.Windows.Forms
Imports System.Security.Permissions

Partial Public Class Contacts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The Emailid form is created once and then reused, so its state survives between clicks. In
    ''' both cases it is put on its second tab and the filter box gets focus.
    ''' </summary>
    Private Sub lblView_Click(sender As Object, e As EventArgs) Handles btnnext16.Click, lblView.Click
        Try
            If frmemailid Is Nothing Then
                frmemailid = New Emailid
                frmemailid.Tabopt.SelectedIndex = 1
                AddHandler frmemailid.FormClosed, AddressOf emailidformclosed
                frmemailid.Show()
            Else
                frmemailid.Tabopt.SelectedIndex = 1
                frmemailid.Visible = True
                frmemailid.BringToFront()
            End If
            frmemailid.txtFilter.Focus()
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns True at the first ticked row that counts, using the same test as
    ''' CheckedSelSwipedItems and AddCheckedContacts so the three agree. If an exception is logged,
    ''' the function returns its default, False.
    ''' </summary>
    Private Function AvailSwipeCheckBox() As Boolean
        Try
            For Each dr As DataGridViewRow In dgvSwiped.Rows
                If dr.Cells(0).Value = "1" Then
                    If dgvSwiped(3, dr.Index).Value.ToString.Length <> 2 Then
                        Return True
                    End If
                End If
            Next
            Return False
        Catch ex As Exception
            LogData(ex)
        End Try
    End Function
    Private Sub CheckedSelSwipedItems()

        Dim dr As DataGridViewRow

        Try
            ' Scount is reset first so repeated clicks don't add up. For example, three ticked
            ' rows where one has column 3 "AB" give Scount = 2.
            Scount = 0
            For Each dr In dgvSwiped.Rows
                If dr.Cells(0).Value = "1" Then
                    If dgvSwiped(3, dr.Index).Value.ToString.Length <> 2 Then
                        Scount += 1
                    End If
                End If
            Next
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    Private Sub lblContacts2_Click(sender As Object, e As EventArgs) Handles lblContacts2.Click
        Try

            ' In trial or expired mode, once SwipeCount reaches 15 (Val gives 15, which is >= 15)
            ' the trial panel is shown and nothing is saved.
            If GBOLTRL Or GBOLEXPIRED Then
                If Val(SwipeCount) >= 15 Then
                    pnlTrial.Visible = True
                    pnlTrial.BringToFront()
                    Me.lbltrlMsg.Text = "Only " & 15 & " Emails can be added to the Outlook Contacts during Trial version"
                    Exit Sub
                End If
            End If

            If AvailSwipeCheckBox() = False Then
                MsgBox("Please select any Email", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' This must run before AddCheckedContacts, because InitiateAddContacts divides by
            ' Scount to size each progress step.
            CheckedSelSwipedItems()
            ' This is the save-and-update path. It uses the folder whose EntryID is in
            ' txtFolder1.Tag, and pUpdate True makes FinishAddingContacts move to frame 1
            ' afterwards.
            AddCheckedContacts(olNs.GetFolderFromID(txtFolder1.Tag), True)
            mContent = FillEditForm()

            ' Picks the first recipient when none is selected, so cboTo has a selection whenever
            ' it has items.
            If cboTo.SelectedIndex = -1 AndAlso cboTo.Items.Count > 0 Then
                cboTo.SelectedIndex = 0
            End If

            TabSend.Tag = "1"
            EnableFrame(1)
        Catch ex As Exception
            LogData(ex)
        End Try

    End Sub
    Private Function AlreadyStored(pMFolder As Outlook.MAPIFolder, pEmail As String, ByRef strEntryId As String) As Boolean
        Dim itms As Outlook.Items

        Try
            ' Single quotes are doubled so an address can't end the Restrict filter string early.
            ' For example, o'neil@x becomes '[Email1Address] = 'o''neil@x''.
            itms = pMFolder.Items.Restrict("[Email1Address] = '" & Replace(pEmail, "'", "''") & "'")

            If itms.Count <> 0 Then
                ' Outlook collections start at 1, so itms(1) is the first match, and its EntryID
                ' is returned through strEntryId.
                strEntryId = itms(1).EntryID
                Return True
            Else
                strEntryId = ""
                Return False
            End If
        Catch ex As Exception
            ' After a logged exception the function returns False and strEntryId keeps whatever
            ' the caller passed in.
            LogData(ex)
        End Try


    End Function
    Private Sub InitiateAddContacts(ReplaceStr As String, ByVal pCount As Integer)
        Try
            lblswipestatus.Text = ""
            lblSwipeProcess.Text = ""
            lblSend4.Text = "Cancel"
            lblSwipeHeader.Text = "Saving Contacts to the '" & ReplaceStr & "' Folder"
            prgBar.Value = 0
            ' ProgInterval is the step per row on a 7500 scale. For example, pCount 4 gives 1875
            ' per row, so four rows reach 7500.
            ProgInterval = 7500 / Val(pCount)
            ' Clears any earlier cancel so it doesn't stop this run at its first row.
            Cancel = False

        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves each checked, countable row as a contact in pFolder unless its address is already
    ''' there. Either way the row is turned red and unchecked. The address lists are written by
    ''' FinishAddingContacts on every exit, an exception's too.
    ''' </summary>
    Private Sub AddCheckedContacts(pFolder As Outlook.MAPIFolder, pUpdate As Boolean)
        Dim citem, sitem As Outlook.ContactItem
        Dim dr As DataGridViewRow
        Dim lintCount As Integer
        Dim eProgIntval As Double

        Try
            Dim strEntryId As String = ""

            ' strIndex collects every counted row's index, saved or already stored, each prefixed
            ' by DELIMETER. For example, rows 0 and 2 give DELIMETER & "0" & DELIMETER & "2".
            strIndex = ""
            Me.Cursor = Cursors.WaitCursor
            lintCount = 0

            InitiateAddContacts(pFolder.Name, Scount)
            ' Only the save-only path switches to frame 7. The update path is moved to frame 1
            ' later by FinishAddingContacts.
            If pUpdate = False Then
                EnableFrame(7)
            End If

            eProgIntval = 0
            For Each dr In dgvSwiped.Rows

                ' Cancel is checked once per row, before that row is handled.
                If Cancel Then
                    FinishAddingContacts(pUpdate)
                    Exit Sub
                End If
                If dr.Cells(0).Value = "1" Then
                    If dgvSwiped(3, dr.Index).Value.ToString.Length <> 2 Then
                        lintCount = lintCount + 1
                        ' Each counted address is appended to both lists, including addresses
                        ' already present in the folder.
                        GSTRCONTS = GSTRCONTS + Trim(dr.Cells(1).Value) & vbCrLf
                        GSTRIECONTS = GSTRIECONTS + Trim(dr.Cells(1).Value) & vbCrLf
                        strIndex = strIndex & DELIMETER & dr.Index
                        ' Both halves reduce to the address not being in pFolder, whatever the
                        ' row's colour.
                        If (dr.Cells(1).Style.ForeColor = Color.Red And Not AlreadyStored(pFolder, dr.Cells(1).Value, strEntryId)) Or (dr.Cells(1).Style.ForeColor <> Color.Red And Not AlreadyStored(pFolder, dr.Cells(1).Value, strEntryId)) Then
                            lblswipestatus.Text = "Contact: " & dr.Cells(1).Value
                            sitem = pFolder.Items.Add(Outlook.OlItemType.olContactItem)
                            sitem.Email1Address = dr.Cells(1).Value
                            If dr.Cells(2).Value <> "" Then sitem.FullName = dr.Cells(2).Value

                            citem = sitem

                            ' The trial check runs after the item is created in the folder's Items
                            ' but before Save. At the limit the loop ends with Cancel True, so
                            ' FinishAddingContacts reports a cancelled run.
                            If GBOLTRL Or GBOLEXPIRED Then
                                If CheckExpiryCount("Swipe") Then Cancel = True : Exit For
                            End If
                            citem.Save()
                            dr.Tag = citem.EntryID
                            ' Red and unticked marks the row as handled. SelDelselSwipedItems then
                            ' leaves it alone, and lblSend4_Click no longer treats it as pending.
                            dr.Cells(1).Style.ForeColor = Color.Red
                            dr.Cells(0).Value = "0"
                        Else
                            dr.Cells(1).Style.ForeColor = Color.Red
                            dr.Cells(0).Value = "0"
                            ' For an address already in the folder, the row points at the stored
                            ' contact's EntryID instead of a new item.
                            dr.Tag = strEntryId

                        End If
                        ' Each counted row's contact is fetched by EntryID and recorded in
                        ' precontacts under that ID.
                        precontacts.Add(dr.Tag, olNs.GetItemFromID(dr.Tag))
                        lblSwipeProcess.Text = "Processing " & lintCount & " of " & Scount
                        ' For example, Scount 3 gives a step of 2500, reaching 7500 after three
                        ' rows. The clamp keeps the value from passing the 7500 maximum.
                        eProgIntval = eProgIntval + ProgInterval
                        If eProgIntval > 7500 Then
                            eProgIntval = 7500
                        End If
                        prgBar.Value = eProgIntval
                    End If
                End If
            Next
            FinishAddingContacts(pUpdate)

            Exit Sub

        Catch ex As System.Exception
            LogData(ex)
            FinishAddingContacts(pUpdate)
        End Try

    End Sub
    Private Function SaveIEcontacts()
        Try
            ' Writes the accumulated GSTRIECONTS text to sm012.dat in FILE_PATH.
            WriteFileData(FILE_PATH & "\sm012.dat", GSTRIECONTS)

            Exit Function
        Catch ex As System.Exception
            LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs at every end of AddCheckedContacts: a finished run, a cancel, or an exception.
    ''' </summary>
    Private Sub FinishAddingContacts(pUpdate As Boolean)
        Try
            If GBOLFROMIE = True Then
                SaveIEcontacts()
            Else
                ' When the Emailid form doesn't exist, it is created and loaded from its file
                ' first. That way SaveEmailsToFile writes the full list and not just an empty one.
                If frmemailid Is Nothing Then
                    frmemailid = New Emailid
                    frmemailid.EmailLoad()
                    frmemailid.LoadEmailsFromFile()
                End If

                frmemailid.SaveEmailsToFile()
                frmemailid.ShowContacts()
            End If


            If prgBar.Value > 7500 Then
                prgBar.Value = 7500
            End If

            lblswipestatus.Text = ""
            ' Once the label reads "Finish", a click on lblSend4 no longer sets Cancel and runs
            ' the close checks instead.
            lblSend4.Text = "Finish"
            If Err.Number <> 0 Or Cancel = True Then
                lblSwipeProcess.Text = "Process Cancelled"
            Else
                ' Only an update run that was not cancelled goes on to frame 1. A save-only run
                ' reports success and stays where it is.
                If pUpdate = True Then
                    lblswipestatus.Text = "Initializing Update forms..."
                    lblSwipeProcess.Text = ""
                    EnableFrame(1)
                Else
                    lblSwipeProcess.Text = "Contacts are saved successfully."
                End If

            End If

            If GBOLTRL Or GBOLEXPIRED Then
                ' The limit note is added only when the run was cancelled and SwipeCount is above
                ' 15, for example 16.
                If Cancel = True And Val(SwipeCount) > 15 Then
                    lblSwipeProcess.Text = lblSwipeProcess.Text & "! Trial Users Limit Exceeds"
                End If
            End If
            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    Private Sub lblContacts4_Click(sender As Object, e As EventArgs) Handles lblContacts4.Click
        Try

            If GBOLTRL Or GBOLEXPIRED Then
                If Val(SwipeCount) >= 15 Then
                    pnlTrial.Visible = True
                    pnlTrial.BringToFront()
                    Me.lbltrlMsg.Text = "Only " & 15 & " Emails can be added to the Outlook Contacts during Trial version"
                    Exit Sub
                End If
            End If

            If AvailSwipeCheckBox() = False Then
                MsgBox("Please select any EmailID", MsgBoxStyle.Critical)
                Exit Sub
            End If


            CheckedSelSwipedItems()
            ' This is the save-only path into the folder from txtFolder2.Tag. pUpdate False means
            ' no edit form follows.
            AddCheckedContacts(olNs.GetFolderFromID(txtFolder2.Tag), False)
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    Private Sub lblCancel_Click(sender As Object, e As EventArgs) Handles lblCancel.Click
        Try

            ' Both folder EntryIDs are stored, under SwipeUpdate and SwipeSave, before the form
            ' closes.
            ConfigOpt.SetOption("SwipeUpdate", txtFolder1.Tag)

            ConfigOpt.Store()

            ConfigOpt.SetOption("SwipeSave", txtFolder2.Tag)

            ConfigOpt.Store()

            Me.Close()
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    Private Sub pickformclosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs)
        Try
            ' Clearing frmpick lets lblBrowse1_Click tell, after ShowDialog returns, whether the
            ' picker was closed.
            frmpick = Nothing
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    Private Sub lblBrowse1_Click(sender As Object, e As EventArgs) Handles lblBrowse1.Click, lblBrowse2.Click
        Try
            Dim lbltmp As Label
            ' Both Browse labels share this handler, and the sender's name decides which folder
            ' box receives the choice.
            lbltmp = CType(sender, Label)
            If (frmpick Is Nothing) Then
                frmpick = New Pick
                frmpick.LoadOutlookFolders(Pick.enuItemType.olContactItem, "Select a folder to move Swiped Contacts:", True)
                AddHandler frmpick.FormClosed, AddressOf Me.pickformclosed
                frmpick.ShowDialog()
            Else
                frmpick.BringToFront()
            End If
            ' ShowDialog blocks until the picker is hidden or closed. If it was closed,
            ' pickformclosed has already cleared frmpick and there is nothing to read.
            If frmpick Is Nothing Then Exit Sub
            If frmpick.lblOk.Tag = "1" Then

                If lbltmp.Name = "lblBrowse1" Then
                    txtFolder1.Text = frmpick.trvFolders.SelectedNode.Text
                    ' The node's ImageKey is kept in the Tag, and GetFolderFromID later resolves
                    ' it when contacts are saved.
                    txtFolder1.Tag = frmpick.trvFolders.SelectedNode.ImageKey
                Else

                    txtFolder2.Text = frmpick.trvFolders.SelectedNode.Text
                    txtFolder2.Tag = frmpick.trvFolders.SelectedNode.ImageKey
                End If
                ' Closing here also fires pickformclosed, so the next Browse click builds a new
                ' picker.
                frmpick.Close()
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    Private Function SelDelselSwipedItems()
        Dim dr As DataGridViewRow
        Dim strtmp As String = "0"
        Try
            ' An empty grid returns before the tag is flipped, so the next click still does the
            ' same action.
            If dgvSwiped.Rows.Count = 0 Then Exit Function
            ' dgvSwiped.Tag is "1" only while the bulk change runs.
            dgvSwiped.Tag = "1"

            ' Rows arrive ticked, so an empty lblSelect.Tag means this click unticks all rows. The
            ' tag is flipped afterwards, so clicks alternate between deselect and select. Red rows
            ' keep their state.
            strtmp = IIf(lblSelect.Tag = "", "0", "1")
            For Each dr In dgvSwiped.Rows

                If dr.Cells(1).Style.ForeColor <> Color.Red Then
                    dr.Cells(0).Value = strtmp
                End If
            Next
            If lblSelect.Tag = "" Then
                lblSelect.Tag = "1"
            Else
                lblSelect.Tag = ""
            End If
            dgvSwiped.Tag = ""

        Catch ex As Exception
            LogData(ex)
        End Try
    End Function
    Private Sub lblSelect_Click(sender As Object, e As EventArgs) Handles lblSelect.Click
        Try
            SelDelselSwipedItems()
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    Private Sub dgvSwiped_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dgvSwiped.CellMouseClick
        Dim dr As DataGridViewRow
        Dim b As String

        Try

            If e.ColumnIndex = 0 Then
                ' Any value other than "0" counts as ticked and becomes "0".
                If dgvSwiped(0, e.RowIndex).Value = "0" Then
                    dgvSwiped(0, e.RowIndex).Value = "1"
                    b = "1"
                Else
                    dgvSwiped(0, e.RowIndex).Value = "0"
                    b = "0"
                End If

                ' When the clicked row's column 3 is exactly two characters, every row whose
                ' column 3 starts with them takes the same state. For example, "AB" carries "AB1"
                ' and "ABx" with it.
                If dgvSwiped(3, e.RowIndex).Value.ToString.Length = 2 Then
                    For Each dr In dgvSwiped.Rows
                        If dgvSwiped(3, dr.Index).Value.ToString.Substring(0, 2).Equals(dgvSwiped(3, e.RowIndex).Value.ToString) Then
                            dgvSwiped(0, dr.Index).Value = b
                        End If
                    Next
                End If
                dgvSwiped.Refresh()
            End If

        Catch ex As System.Exception
            LogData(ex)
        End Try
    End Sub

    Private Sub Contacts_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Closing Contacts also closes the swipe mail form if it is open.
            If frmswipemail IsNot Nothing Then frmswipemail.Close()
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    Private Sub lblBack4_Click(sender As Object, e As EventArgs) Handles btnback4.Click

    End Sub

    Private Sub lblSend4_Click(sender As Object, e As EventArgs) Handles btnsend4.Click, lblSend4.Click
        Try
            ' While a save runs the label reads "Cancel", so a click only raises the flag that
            ' AddCheckedContacts checks before its next row.
            If lblSend4.Text = "Cancel" Then
                Cancel = True
                Exit Sub
            End If
            ' Any ticked, counting row that is not yet red sends the user to frame 6 instead of
            ' closing.
            For i As Integer = 0 To dgvSwiped.RowCount - 1
                If dgvSwiped.Rows(i).Cells(0).Value = "1" Then
                    If dgvSwiped.Rows(i).Cells(3).Value.ToString.Length = 2 Then Continue For
                    If dgvSwiped.Rows(i).Cells(1).Style.ForeColor <> Color.Red Then
                        EnableFrame(6)
                        Exit Sub
                    End If
                End If
            Next
            If GBOLTRL Or GBOLEXPIRED Then
                If Val(SwipeCount) >= 15 Then
                    pnlTrial.Visible = True
                    pnlTrial.BringToFront()
                    Me.lbltrlMsg.Text = "Only " & 15 & " Emails can be swiped during Trial version"
                    Exit Sub
                End If
            End If
            Me.Close()
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    Private Sub TabSend_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabSend.SelectedIndexChanged
        If TabSend.SelectedIndex = 2 Then
            ' The preview is rebuilt each time the third tab is selected.
            FillPreview()
        End If
    End Sub

    Private Sub webFooter_PreviewKeyDown(sender As Object, e As PreviewKeyDownEventArgs) Handles webFooter.PreviewKeyDown
        Try
            ' Any key previewed in the footer browser sets MbolFooter, and nothing here clears it
            ' again.
            If MbolFooter = False Then
                MbolFooter = True
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Numbers the stages of an SMTP exchange from 1 to 9, in the order the commands are sent.
    ''' </summary>
    Private Enum SMTPStage
        SMTP_INITIALIZATION = 1
        SMTP_AUTHLOGIN = 2
        SMTP_USERNAME = 3
        SMTP_PASSWORD = 4
        SMTP_MAILFROM = 5
        SMTP_RCPTTO = 6
        SMTP_CMDDATA = 7
        SMTP_HEADERANDDATA = 8
        SMTP_RESET = 9
    End Enum
End Class
