' Handles the form's contact-scan steps, mail sending and custom cell painting. Checked nodes in
' trvFolders carry an Outlook folder ID in ImageKey. Each scan walks these nodes depth-first, adds
' matching ContactItems to dgvContacts and precontacts, and counts them in the shared cc field.
' The click handlers decide whether the grid must be rebuilt, fill it, and then switch panels with
' EnableFrame. Option Compare Text makes every string comparison here case-insensitive, including
' the Select Case field names and the folder-label checks.
Option Compare Text
Option Explicit On
Imports System
Imports System.ComponentModel.Design
Imports System.Data.OleDb
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.Collections
Imports System.Drawing.Text
Imports Microsoft.Office.Interop.Outlook
Imports System.Net.Mail
Imports System.Reflection
Imports System.Security.Cryptography


Partial Public Class Contacts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared fonts are created once for the whole class and reused on every paint, so painting
    ''' does not create and dispose fonts for each cell.
    ''' </summary>
    Private Shared ReadOnly cellRegularFont As Font = New Font("Segoe UI", 9, FontStyle.Regular)
    Private Shared ReadOnly cellBoldFont As Font = New Font("Segoe UI", 9, FontStyle.Bold)

    ''' <summary>
    ''' Reads field names from column 0 of dgvRight and ticks the checkbox for each one. It only
    ''' ever sets boxes to checked, so boxes ticked earlier stay ticked. Names with no matching Case
    ''' are ignored.
    ''' </summary>
    Private Sub Checkfields()
        Dim ir As Integer
        For ir = 0 To dgvRight.Rows.Count - 1
            ' Value is an Object, so each Case is a late-bound string comparison, and
            ' case-insensitive under Option Compare Text.
            Select Case dgvRight(0, ir).Value
                Case "FirstName"
                    chkFirstName.Checked = True
                Case "MiddleName"
                    ChkMiddle.Checked = True
                Case "LastName"
                    chkLastName.Checked = True
                Case "CompanyName"
                    chkCompany.Checked = True
                Case "Email2Address"
                    chkEmailAddress2.Checked = True
                Case "MobileTelephoneNumber"
                    chkMobile.Checked = True
                Case "WebPage"
                    chkWebPage.Checked = True
                Case "BusinessAddressStreet"
                    chkAddress.Checked = True
                Case "BusinessAddressCity"
                    chkCity.Checked = True
                Case "BusinessAddressPostalCode"
                    chkZip.Checked = True
                Case "BusinessAddressState"
                    chkState.Checked = True
                Case "BusinessAddressCountry"
                    chkCountry.Checked = True
                Case "BusinessTelephoneNumber"
                    chkPhone.Checked = True
                Case "BusinessFaxNumber"
                    chkFax.Checked = True
                Case "HomeAddressStreet"
                    chkHomeAddress.Checked = True
                Case "HomeAddressCity"
                    chkHomeCity.Checked = True
                Case "HomeAddressPostalCode"
                    chkHomeZip.Checked = True
                Case "HomeAddressState"
                    chkHomeState.Checked = True
                Case "HomeAddressCountry"
                    chkHomeCountry.Checked = True
                Case "HomeTelephoneNumber"
                    chkHomePhone.Checked = True
                Case "HomeFaxNumber"
                    chkHomeFax.Checked = True
                Case "JobTitle"
                    chkJob.Checked = True
                Case "OtherAddressStreet"
                    chkOtherAddress.Checked = True
                Case "OtherAddressCity"
                    chkOtherCity.Checked = True
                Case "OtherAddressPostalCode"
                    chkOtherzip.Checked = True
                Case "OtherAddressState"
                    chkOtherState.Checked = True
                Case "OtherAddressCountry"
                    chkOtherCountry.Checked = True
                Case "OtherTelephoneNumber"
                    chkOtherPhone.Checked = True
                Case "OtherFaxNumber"
                    chkOtherFax.Checked = True
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Serves both the Next button and the Next label, and moves to panel 4 only when at least one
    ''' scan checkbox is available.
    ''' </summary>
    Private Sub lblNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnnext.Click, lblNext.Click
        Try
            If AvailScanCheckBoxes() = True Then
                ' Headers and checkboxes are rebuilt only when the folder label differs from
                ' strText or CheckRefresh asks for it. Otherwise the earlier mapping is kept.
                If lblSelFolder2.Text <> strText Or CheckRefresh() Then
                    ' Checkfields must run after FillcolumnHeaders, because it reads the field
                    ' names that dgvRight then holds.
                    FillcolumnHeaders(PrgScanProcess, False)
                    Checkfields()
                End If
                EnableFrame(4)
            Else
                ' Nothing changes here, so the user stays on the current panel until a field is
                ' chosen.
                MsgBox("Please select any field for scanning", MsgBoxStyle.Critical)
            End If
        Catch ex As System.Exception
            ' Any failure, including one inside CheckRefresh or FillcolumnHeaders, is logged and
            ' the panel is not switched.
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Recursive helper for FillNonUpdatedContacts. It adds contacts from the checked children of
    ''' node, then descends into every child that has children, whether or not that child is
    ''' checked.
    ''' </summary>
    Private Sub FillNonUpdatedContactsOfNode(ByVal node As TreeNode)
        Try
            Dim diff As Date = DateTime.Now.AddMonths(-CType(cboLastUpdated.GetItemText(cboLastUpdated.SelectedItem), Integer))
            Dim folderContacts As System.Collections.Generic.IEnumerable(Of Outlook.ContactItem) = Nothing
            Dim objFolder As Outlook.MAPIFolder = Nothing
            Dim trvNode As TreeNode
            Dim itemContact As Outlook.ContactItem = Nothing
            ' The Try wraps the whole loop. An exception on one child therefore skips the rest of
            ' this node's children, but the caller's loop continues.
            For Each trvNode In node.Nodes
                If CType(trvNode, System.Windows.Forms.TreeNode).Checked = True Then
                    objFolder = olns.GetFolderFromID((CType(trvNode, System.Windows.Forms.TreeNode)).ImageKey)
                    folderContacts = objFolder.Items.OfType(Of Outlook.ContactItem)()
                    For Each itemContact In folderContacts
                        ' Equal creation and modification times mean the contact has not been
                        ' saved again since it was created.
                        If itemContact.CreationTime = itemContact.LastModificationTime Then
                            dgvContacts.Rows.Add()
                            ' cc is shared across the recursion. Only the top-level method resets
                            ' it and shows the total.
                            cc = cc + 1
                            ' The row just added is always the last one, so it is filled in place
                            ' through its index.
                            Dim r As DataGridViewRow = dgvContacts.Rows(dgvContacts.RowCount - 1)
                            AddContactsRow(r, itemContact)
                            precontacts.Add(itemContact.EntryID, itemContact)
                        End If
                    Next
                End If
                If (CType(trvNode, System.Windows.Forms.TreeNode)).Nodes.Count > 0 Then
                    FillNonUpdatedContactsOfNode(CType(trvNode, System.Windows.Forms.TreeNode))
                End If
            Next
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Lists contacts that were never modified after creation from every checked folder at any
    ''' depth. The grid, precontacts and cc are reset first, so each call starts from an empty list.
    ''' </summary>
    Private Sub FillNonUpdatedContacts()
        Try
            dgvContacts.Rows.Clear()
            precontacts.Clear()
            ' The selected combo text must convert to Integer. Otherwise CType throws, the error
            ' is logged and the grid stays empty.
            Dim diff As Date = DateTime.Now.AddMonths(-CType(cboLastUpdated.GetItemText(cboLastUpdated.SelectedItem), Integer))
            Dim folderContacts As System.Collections.Generic.IEnumerable(Of Outlook.ContactItem) = Nothing
            Dim objFolder As Outlook.MAPIFolder = Nothing
            Dim itemContact As Outlook.ContactItem
            cc = 0
            ' Top-level nodes are scanned here, and their subtrees are handed to the recursive
            ' helper.
            For index = 0 To trvFolders.Nodes.Count - 1
                If trvFolders.Nodes(index).Checked = True Then
                    objFolder = olns.GetFolderFromID(trvFolders.Nodes(index).ImageKey)
                    folderContacts = objFolder.Items.OfType(Of Outlook.ContactItem)()
                    For Each itemContact In folderContacts
                        If itemContact.CreationTime = itemContact.LastModificationTime Then
                            dgvContacts.Rows.Add()
                            cc = cc + 1
                            Dim r As DataGridViewRow = dgvContacts.Rows(dgvContacts.RowCount - 1)
                            AddContactsRow(r, itemContact)
                            precontacts.Add(itemContact.EntryID, itemContact)
                        End If
                    Next
                End If
                If trvFolders.Nodes(index).Nodes.Count > 0 Then
                    FillNonUpdatedContactsOfNode(trvFolders.Nodes(index))
                End If
            Next
            ' Shown only after the whole tree is walked, so cc includes contacts from nested
            ' folders.
            lblTotal.Text = "Total contacts : " & cc
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Recursive helper for FillUpdatedBeforeContacts, with the same traversal as
    ''' FillNonUpdatedContactsOfNode but filtered on modification age.
    ''' </summary>
    Private Sub FillUpdatedBeforeContactsOfNode(ByVal node As TreeNode)
        Try
            ' The cutoff is recomputed on each level from the same combo selection, so it matches
            ' the caller's value to within the time elapsed.
            Dim diff As Date = DateTime.Now.AddMonths(-CType(cboLastUpdated.GetItemText(cboLastUpdated.SelectedItem), Integer))
            Dim folderContacts As System.Collections.Generic.IEnumerable(Of Outlook.ContactItem) = Nothing
            Dim objFolder As Outlook.MAPIFolder = Nothing
            Dim trvNode As TreeNode
            Dim itemContact As Outlook.ContactItem = Nothing
            For Each trvNode In node.Nodes
                If CType(trvNode, System.Windows.Forms.TreeNode).Checked = True Then
                    objFolder = olns.GetFolderFromID((CType(trvNode, System.Windows.Forms.TreeNode)).ImageKey)
                    folderContacts = objFolder.Items.OfType(Of Outlook.ContactItem)()
                    For Each itemContact In folderContacts
                        ' For example, with "6" selected on 15 March, diff is 15 September of the
                        ' year before, and a contact last modified in August of that year is
                        ' included.
                        If itemContact.LastModificationTime < diff Then
                            dgvContacts.Rows.Add()
                            cc = cc + 1
                            Dim r As DataGridViewRow = dgvContacts.Rows(dgvContacts.RowCount - 1)
                            AddContactsRow(r, itemContact)
                            precontacts.Add(itemContact.EntryID, itemContact)
                        End If
                    Next
                End If
                If (CType(trvNode, System.Windows.Forms.TreeNode)).Nodes.Count > 0 Then
                    FillUpdatedBeforeContactsOfNode(CType(trvNode, System.Windows.Forms.TreeNode))
                End If
            Next
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lists contacts whose last modification is older than the chosen number of months. It resets
    ''' cc and precontacts but leaves dgvContacts.Rows untouched, so the caller decides whether the
    ''' grid starts empty.
    ''' </summary>
    Private Sub FillUpdatedBeforeContacts()
        Try
            ' If the combo holds 12, diff is exactly one year before now. AddMonths clamps to the
            ' last valid day, so 31 March minus one month gives 28 or 29 February.
            Dim diff As Date = DateTime.Now.AddMonths(-CType(cboLastUpdated.GetItemText(cboLastUpdated.SelectedItem), Integer))
            Dim folderContacts As System.Collections.Generic.IEnumerable(Of Outlook.ContactItem) = Nothing
            Dim objFolder As Outlook.MAPIFolder = Nothing
            Dim itemContact As Outlook.ContactItem
            cc = 0
            precontacts.Clear()
            For index = 0 To trvFolders.Nodes.Count - 1
                If trvFolders.Nodes(index).Checked = True Then
                    objFolder = olns.GetFolderFromID(trvFolders.Nodes(index).ImageKey)
                    folderContacts = objFolder.Items.OfType(Of Outlook.ContactItem)()
                    For Each itemContact In folderContacts
                        If itemContact.LastModificationTime < diff Then
                            dgvContacts.Rows.Add()
                            cc = cc + 1
                            Dim r As DataGridViewRow = dgvContacts.Rows(dgvContacts.RowCount - 1)
                            AddContactsRow(r, itemContact)
                            precontacts.Add(itemContact.EntryID, itemContact)
                        End If
                    Next
                End If
                If trvFolders.Nodes(index).Nodes.Count > 0 Then
                    FillUpdatedBeforeContactsOfNode(trvFolders.Nodes(index))
                End If
            Next
            ' The same label is used by both scans, so it always shows the count from the most
            ' recent one.
            lblTotal.Text = "Total contacts : " & cc
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the "not updated in N months" list. The grid is refilled only when it is empty, or
    ''' when it was built for a different folder label or column layout.
    ''' </summary>
    Private Sub lblUpdate4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUpdate4.Click
        Try
            SelectiveFrame = True
            If dgvContacts.Rows.Count > 0 Then
                ' A grid whose column 5 is not FullName was built with other headers. Clearing Tag
                ' makes it differ from the folder label, so the rebuild below runs, unless the
                ' label is empty too.
                If dgvContacts.Columns(5).Name <> "FullName" Then
                    dgvContacts.Tag = ""
                End If
            End If
            ' Or does not short-circuit, so both tests are evaluated. Tag is an Object, and this
            ' comparison is late-bound.
            If dgvContacts.Tag <> lblSelFolder2.Text Or dgvContacts.Rows.Count = 0 Then
                FillcolumnHeaders(PrgScanProcess, True)
                FillUpdatedBeforeContacts()
            End If
            EnableFrame(4)
            ' Clears StrCon whenever this panel is opened, including when the grid was reused.
            StrCon = ""
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reads a property from a COM item through late binding by dispatch ID, and returns its value
    ''' converted to Boolean.
    ''' </summary>
    Function IsItemModified(ByVal item As Object) As Boolean

        Dim itemType As Type = item.GetType()
        Dim dispName As String = String.Format("[DispID={0}]", 61476)
        Dim isModified As Boolean = False

        Try
            ' InvokeMember with a "[DispID=n]" name asks the COM object for that member directly.
            ' The result is converted to Boolean implicitly.
            isModified = itemType.InvokeMember(dispName, System.Reflection.BindingFlags.GetProperty _
            Or System.Reflection.BindingFlags.InvokeMethod, Nothing, item, Nothing)
        Catch ex As System.Runtime.InteropServices.COMException
            ' Only COM failures are caught, and the method then returns False. Any other exception
            ' reaches the caller.
            Log.LogData(ex)
        End Try
        Return isModified
    End Function
    ''' <summary>
    ''' Same flow as lblUpdate4_Click, but fills the grid with never-modified contacts. Because
    ''' FillNonUpdatedContacts clears the grid itself, a rebuild always starts empty.
    ''' </summary>
    Private Sub lblUpdate5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblUpdate5.Click
        Try
            SelectiveFrame = True
            If dgvContacts.Rows.Count > 0 Then
                If dgvContacts.Columns(5).Name <> "FullName" Then
                    dgvContacts.Tag = ""
                End If
            End If
            If dgvContacts.Tag <> lblSelFolder2.Text Or dgvContacts.Rows.Count = 0 Then
                FillcolumnHeaders(PrgScanProcess, True)
                FillNonUpdatedContacts()
            End If
            EnableFrame(4)
            StrCon = ""
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the add-in's SMTP settings dialog on demand.
    ''' </summary>
    Private Sub lblSmtpSettings_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSmtpSettings.LinkClicked
        Try
            ThisAddIn.Instance.ShowSMTPSettings()
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the inputs in order before sending: a contact count, then complete SMTP settings,
    ''' then a server check. It stops at the first failure.
    ''' </summary>
    Private Sub lblsend2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblsend2.Click
        Try
            ' Val reads the leading number of StrContacts, so "3 selected" gives 3 while an empty
            ' or non-numeric string gives 0 and stops here.
            If Val(StrContacts) = 0 Then
                MsgBox("Please select any contact", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' Any missing sender, server or port opens the settings dialog instead of sending. The
            ' user has to click send again afterwards.
            If gSMTP.FromEmail = "" Or gSMTP.SMTPAddress = "" Or gSMTP.SMTPPort = 0 Then
                ThisAddIn.Instance.ShowSMTPSettings()
                Exit Sub
            End If
            Dim msg As String
            With gSMTP
                ' ValidSMTP reports success with the exact text "fine". Any other text is shown as
                ' the error.
                msg = ValidSMTP(.SMTPAddress, .SMTPPort, .UserID, .Pwd)
            End With
            If msg <> "fine" Then
                MessageBox.Show(msg)
                Exit Sub
            End If
            ' The panel is switched and the outbox is prepared before SendMailSMTP runs.
            EnableFrame(3)
            InitiateSendOutBox("ContactsClinic SMTP.")
            SendMailSMTP()
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Escape hides the trial panel. Keys pressed while a child control has focus reach this form
    ''' handler only when KeyPreview is enabled.
    ''' </summary>
    Private Sub Contacts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If (e.KeyCode = Keys.Escape) And pnlTrial.Visible = True Then
            pnlTrial.Visible = False
            pnlTrial.SendToBack()
        End If
    End Sub

    Private Sub lblPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPurchase.Click
        Try
            ' Opens the purchase page with the system's default handler for the address, then
            ' hides the trial panel. If the launch fails, the panel stays visible and the error is
            ' logged.
            System.Diagnostics.Process.Start("http://www.vendor.example/contactsclinic")
            pnlTrial.Visible = False
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        pnlTrial.Visible = False
    End Sub
    ''' <summary>
    ''' Owner-draws one cell's content after the background has been painted. It draws header text
    ''' for row -1, a checkbox image in column 0, an icon plus shifted text in other image cells,
    ''' and white text on selected cells.
    ''' </summary>
    Private Sub RenderCellText(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal dgv As DataGridView)
        Try
            Dim formattedText As String = e.FormattedValue.ToString()
            Dim textLength As Integer = formattedText.Length
            Dim pt As Point = New Point(e.CellBounds.X + 5, e.CellBounds.Y)
            Dim fnt As Font = cellRegularFont
            Dim bigFont As Font = cellBoldFont

            Dim isCelSelected As Boolean

            If e.RowIndex = -1 Then
                TextRenderer.DrawText(e.Graphics, dgv.Columns(e.ColumnIndex).HeaderText, fnt, pt, Color.Black)
                Return
            End If

            Dim cellValue As String
            ' A null cell value becomes empty text, so painting never draws Nothing.
            cellValue = CType(dgv.Item(e.ColumnIndex, e.RowIndex).Value, String)
            If cellValue Is Nothing Then cellValue = ""
            Dim sizeToCrop As Size = TextRenderer.MeasureText(cellValue, fnt)
            ' The cast assumes every cell is a TextAndImageCell. Any other cell type throws, which
            ' is logged, and that cell gets no text.
            If CType(dgv(e.ColumnIndex, e.RowIndex), TextAndImageCell).Image IsNot Nothing Then
                If e.ColumnIndex = 0 Then
                    ' Column 0 holds the selection state as text: "1" draws the checked image, and
                    ' anything else, including empty, draws the unchecked image.
                    If cellValue = "1" Then
                        e.Graphics.DrawImage(My.Resources.checked, New Rectangle(e.CellBounds.X + 2, e.CellBounds.Y + 2, 13, 13))
                    Else
                        e.Graphics.DrawImage(My.Resources.unchecked, New Rectangle(e.CellBounds.X + 2, e.CellBounds.Y + 2, 13, 13))
                    End If
                Else
                    ' Text moves 8 pixels right, past the 12-pixel icon drawn at X+2, so the two
                    ' do not overlap. The base offset is X+5, so text starts at X+13.
                    pt.X = pt.X + 8

                    e.Graphics.DrawImage(CType(dgv(e.ColumnIndex, e.RowIndex), TextAndImageCell).Image, New Rectangle(e.CellBounds.X + 2, e.CellBounds.Y + 2, 12, 12))

                End If

            End If

            Dim cellVal As String
            cellVal = CType(dgv(3, e.RowIndex).Value, String)
            If cellVal Is Nothing Then cellVal = ""
            ' The bold font is chosen from column 3 of the same row, so every cell in the row
            ' switches together. For example, a value of "" or "AB" gives bold, and "ABC" gives
            ' regular.
            If cellVal.Length <= 2 Then

                fnt = bigFont
            End If

            isCelSelected = (dgv(e.ColumnIndex, e.RowIndex).Selected)

            ' Column 0 shows only its image, never its "1"/"0" text.
            If Not e.ColumnIndex = 0 Then
                If isCelSelected = True Then
                    TextRenderer.DrawText(e.Graphics, cellValue, fnt, pt, Color.White)
                Else

                    TextRenderer.DrawText(e.Graphics, cellValue, fnt, pt, Color.Black)
                End If
            End If

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same drawing as RenderCellText for the swiped grid, but without the bold-row rule, so all
    ''' body text uses the regular font.
    ''' </summary>
    Private Sub RenderswipeCellText(ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs, ByVal dgv As DataGridView)
        Try
            Dim formattedText As String = e.FormattedValue.ToString()
            Dim textLength As Integer = formattedText.Length
            Dim pt As Point = New Point(e.CellBounds.X + 5, e.CellBounds.Y)
            Dim fnt As Font = cellRegularFont
            Dim bigFont As Font = cellBoldFont

            Dim isCelSelected As Boolean

            If e.RowIndex = -1 Then
                TextRenderer.DrawText(e.Graphics, dgv.Columns(e.ColumnIndex).HeaderText, fnt, pt, Color.Black)
                Return
            End If

            Dim cellValue As String
            cellValue = CType(dgv.Item(e.ColumnIndex, e.RowIndex).Value, String)
            If cellValue Is Nothing Then cellValue = ""
            Dim sizeToCrop As Size = TextRenderer.MeasureText(cellValue, fnt)

            If CType(dgv(e.ColumnIndex, e.RowIndex), TextAndImageCell).Image IsNot Nothing Then
                If e.ColumnIndex = 0 Then
                    If cellValue = "1" Then
                        e.Graphics.DrawImage(My.Resources.checked, New Rectangle(e.CellBounds.X + 2, e.CellBounds.Y + 2, 13, 13))
                    Else
                        e.Graphics.DrawImage(My.Resources.unchecked, New Rectangle(e.CellBounds.X + 2, e.CellBounds.Y + 2, 13, 13))
                    End If
                Else
                    pt.X = pt.X + 8
                    e.Graphics.DrawImage(CType(dgv(e.ColumnIndex, e.RowIndex), TextAndImageCell).Image, New Rectangle(e.CellBounds.X + 2, e.CellBounds.Y + 2, 12, 12))
                End If


            End If

            isCelSelected = (dgv(e.ColumnIndex, e.RowIndex).Selected)

            ' Returning here skips text for the checkbox column, as RenderCellText does.
            If e.ColumnIndex = 0 Then
                Return
            Else
                If isCelSelected = True Then
                    TextRenderer.DrawText(e.Graphics, cellValue, fnt, pt, Color.White)
                Else

                    TextRenderer.DrawText(e.Graphics, cellValue, fnt, pt, Color.Black)
                End If
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Lets the grid paint the background, borders and selection but not the content. The custom
    ''' text is then drawn on top, and Handled stops the default paint from drawing it a second
    ''' time.
    ''' </summary>
    Private Sub dgvSwiped_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgvSwiped.CellPainting
        e.Paint(e.CellBounds, DataGridViewPaintParts.All And Not DataGridViewPaintParts.ContentForeground)
        RenderswipeCellText(e, dgvSwiped)
        e.Handled = True
    End Sub



    ''' <summary>
    ''' Sets frmemailid to Nothing when that form closes, so the form no longer holds a reference to
    ''' the closed window.
    ''' </summary>
    Private Sub emailidformclosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Try
            frmemailid = Nothing
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

End Class
