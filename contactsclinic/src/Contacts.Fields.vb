' Drives the contact-update wizard on the Contacts form. It restores saved field choices, collects
' recipients from checked Outlook folders or swiped grid rows, moves between frames, and inserts
' [[Field]] merge tokens into the message. LoadPrevious needs LoadLstbox to have filled dgvLeft
' first, because it moves saved field names from dgvLeft to dgvRight, and LoadLstbox clears both
' grids. Recipients are built in two parallel combo boxes: cboTo holds the display text and
' cboEntryId holds Outlook entry IDs, so the same index names the same contact in both. Option
' Compare Text makes the = and <> string comparisons here case-insensitive, including the
' folder-label checks that decide whether recipients are rebuilt.
Option Compare Text
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.Office.Interop
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports system.collections
Imports system.Collections.Generic
Partial Public Class Contacts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Restores the saved state of the field-selection screen: the checkbox flags, the fields
    ''' already moved to dgvRight, the header and footer HTML, and the subject line. Any exception
    ''' is logged and skips the rest of the restore.
    ''' </summary>
    Public Sub LoadPrevious()

        Dim mStr As String

        Dim arrDelimiters() As String
        Dim J As Integer

        Dim mStr1 As String
        mStr1 = ""

        Try
            mStr = ""

            mStr = Trim(mStr)
            ' A string that is empty or holds no "1" is replaced by a built-in list of "1"/"0"
            ' flags, ordered like the Select Case below.
            If (mStr = "" Or InStr(1, mStr, "1") = 0) Then

                mStr = "1" & DELIMETER & "0" & DELIMETER & "1" & DELIMETER & "1" & DELIMETER & "1" & DELIMETER & "1" & DELIMETER & "1" & _
                        DELIMETER & "1" & DELIMETER & "1" & DELIMETER & "1" & DELIMETER & "1" & DELIMETER & "0" & DELIMETER & "0" & DELIMETER & "1" & DELIMETER & "1" & _
                        DELIMETER & "0" & DELIMETER & "0" & DELIMETER & "0" & DELIMETER & "0" & DELIMETER & "0" & DELIMETER & "0" & DELIMETER & "0" & DELIMETER & "0" & _
                        DELIMETER & "0" & DELIMETER & "0" & _
                        DELIMETER & "0" & DELIMETER & "0" & DELIMETER & "0" & DELIMETER & "0" & DELIMETER
            End If
            If mStr <> "" Then
                arrDelimiters = Split(mStr, DELIMETER, , vbTextCompare)

                ' The loop stops at UBound - 1 because the string ends with a delimiter, so the
                ' last Split element is an empty token. For example, "1" & DELIMETER & "0" &
                ' DELIMETER splits into "1", "0" and "", and only J = 0 and J = 1 are read.
                For J = 0 To UBound(arrDelimiters) - 1
                    ' The position in the string is the only link between a flag and its checkbox,
                    ' so reordering or inserting a case shifts the meaning of every later flag.
                    Select Case J
                        Case 0
                            SetFieldValue(chkFirstName, arrDelimiters(J))
                        Case 1
                            SetFieldValue(ChkMiddle, arrDelimiters(J))
                        Case 2
                            SetFieldValue(chkLastName, arrDelimiters(J))
                        Case 3
                            SetFieldValue(chkCompany, arrDelimiters(J))
                        Case 4
                            SetFieldValue(chkAddress, arrDelimiters(J))
                        Case 5
                            SetFieldValue(chkCity, arrDelimiters(J))
                        Case 6
                            SetFieldValue(chkZip, arrDelimiters(J))
                        Case 7
                            SetFieldValue(chkState, arrDelimiters(J))
                        Case 8
                            SetFieldValue(chkCountry, arrDelimiters(J))
                        Case 9
                            SetFieldValue(chkPhone, arrDelimiters(J))
                        Case 10
                            SetFieldValue(chkFax, arrDelimiters(J))
                        Case 11
                            SetFieldValue(chkEmailAddress, arrDelimiters(J))
                        Case 12
                            SetFieldValue(chkEmailAddress2, arrDelimiters(J))
                        Case 13
                            SetFieldValue(chkMobile, arrDelimiters(J))
                        Case 14
                            SetFieldValue(chkWebPage, arrDelimiters(J))
                        Case 15
                            SetFieldValue(chkHomeAddress, arrDelimiters(J))
                        Case 16
                            SetFieldValue(chkHomeCity, arrDelimiters(J))
                        Case 17
                            SetFieldValue(chkHomeZip, arrDelimiters(J))
                        Case 18
                            SetFieldValue(chkHomeState, arrDelimiters(J))
                        Case 19
                            SetFieldValue(chkHomeCountry, arrDelimiters(J))
                        Case 20
                            SetFieldValue(chkHomePhone, arrDelimiters(J))
                        Case 21
                            SetFieldValue(chkHomeFax, arrDelimiters(J))
                        Case 22
                            SetFieldValue(chkJob, arrDelimiters(J))
                        Case 23
                            SetFieldValue(chkOtherAddress, arrDelimiters(J))
                        Case 24
                            SetFieldValue(chkOtherCity, arrDelimiters(J))
                        Case 25
                            SetFieldValue(chkOtherzip, arrDelimiters(J))
                        Case 26
                            SetFieldValue(chkOtherState, arrDelimiters(J))
                        Case 27
                            SetFieldValue(chkOtherCountry, arrDelimiters(J))
                        Case 28
                            SetFieldValue(chkOtherPhone, arrDelimiters(J))
                        Case 29
                            SetFieldValue(chkOtherFax, arrDelimiters(J))
                    End Select
                Next

            End If

            ' sm002.dat lists the field names chosen earlier, split on the same delimiter; its
            ' last split element is skipped here as well.
            mStr = GetFileData(FILE_PATH & "\" & "sm002.dat")
            If mStr <> "" Then
                arrDelimiters = Split(mStr, DELIMETER, , vbTextCompare)

                For J = 0 To UBound(arrDelimiters) - 1
                    AddToGrid(dgvRight, arrDelimiters(J))
                    ' Removes the first matching row from dgvLeft so the restored field leaves the
                    ' available list; the match is case-insensitive under Option Compare Text. A
                    ' name with no match in dgvLeft is still added to dgvRight.
                    For Ki = 0 To dgvLeft.Rows.Count - 1
                        If arrDelimiters(J) = CType(dgvLeft(0, Ki), TextAndImageCell).Value Then
                            ' Exit For right after RemoveAt keeps the loop from reading row
                            ' indexes that shifted after the removal.
                            dgvLeft.Rows.RemoveAt(Ki)
                            Exit For
                        End If
                    Next
                Next
            End If

            AssignHeader()
            AssignFooter()
            ' A blank saved subject, including one made only of spaces, falls back to gSubject.
            mStr = ConfigOpt.GetOption("Subject", "")
            If Trim(mStr) = "" Then
                mStr = gSubject
            End If

            txtSubject.Text = mStr
            ' Tag keeps the subject as loaded, alongside the editable Text.
            txtSubject.Tag = txtSubject.Text

        Catch ex As Exception
            LogData(ex)

        End Try

    End Sub
    ''' <summary>
    ''' Fills webFooter from sm004.dat when the file exists, writing its HTML as it stands and
    ''' setting mbolFooter. Otherwise it shows a bracketed placeholder signature, and mbolFooter is
    ''' left unchanged on that path.
    ''' </summary>
    Private Sub AssignFooter()
        Dim mStr As String
        Try
            If System.IO.File.Exists(FILE_PATH & "\" & "sm004.dat") Then
                webFooter.Document.Write(File.ReadAllText(FILE_PATH & "\" & "sm004.dat"))
                mbolFooter = True
            Else
                ' The pre tag keeps the vbCrLf line breaks visible as HTML; AssignStrToWebBrowser
                ' then wraps the text in html and body tags.
                mStr = "<pre>Regards, " & vbCrLf & vbCrLf & "[Your Name]" & vbCrLf & "[Designation]" & _
                    vbCrLf & "[Your Company Name]" & vbCrLf & "[Address]" & vbCrLf & "[Country]" & vbCrLf & _
                    "[Phone]" & vbCrLf & "[Fax]" & vbCrLf & "[Email]" & vbCrLf & "[website]" & "</pre>"

                AssignStrToWebBrowser(webFooter, mStr)
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds mHeaderDefault on every call and loads sm010.dat into WebHeader when the file is
    ''' present. The file content is written unwrapped, while the default goes through
    ''' AssignStrToWebBrowser.
    ''' </summary>
    Private Sub AssignHeader()
        Try
            mHeaderDefault = "<font face='Verdana' size=2>" & vbCrLf & _
                                "Please Auto-Update your Contacts in my Address Book." & vbCrLf & _
                                "</font>" & "<br>" & vbCrLf & _
                                        "<font Color=""#0000ff"" face ='Verdana' size=2>" & _
                                        "<STRONG>Step 1:&nbsp; </STRONG>" & "Click Reply" & _
                                        "<BR>" & _
                                        "<STRONG>" & vbCrLf & "Step 2: &nbsp;</STRONG>" & "Fill / Edit the below Form" & _
                                        "<BR>" & _
                                        "<STRONG>" & "Step 3:&nbsp; " & vbCrLf & _
                                        "</STRONG>" & "Click Send" & "</font>" & "<br>" & vbCrLf & _
                                        "<font Color=""#ff0000"" face ='Verdana' size=2>" & vbCrLf & _
                                                "<b>Warning:</b> Do not Modify/Remove Field Names, Entry-ID." & vbCrLf & _
                                        "</font>"

            If System.IO.File.Exists(FILE_PATH & "\" & "sm010.dat") Then
                WebHeader.Document.Write(File.ReadAllText(FILE_PATH & "\" & "sm010.dat"))
            End If
            ' This check runs whether or not the file existed, so both a missing file and content
            ' for which IsCode returns False end with the default header.
            If Not IsCode(WebHeader) Then
                AssignStrToWebBrowser(WebHeader, mHeaderDefault)
            End If

        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Appends one read-only row holding the trimmed sdata, 25 pixels high, in black 9-point Segoe
    ''' UI. The row count read before Add is used as the index of the new row when styling it.
    ''' </summary>
    Private Sub AddToGrid(ByVal dgv As DataGridView, ByVal sdata As String)
        Dim fntrow1 As Font
        Try
            fntrow1 = New Font("Segoe UI", 9, FontStyle.Regular)
            Dim row As String()
            row = New String() {Trim(sdata)}
            Dim KI As Integer
            KI = dgv.Rows.Count
            dgv.Rows.Add(row)

            dgv.Rows(KI).Height = 25
            dgv(0, KI).ReadOnly = True
            dgv(0, KI).Style.ForeColor = Color.Black
            dgv(0, KI).Style.Font = fntrow1
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Empties both grids and lists the 29 selectable contact fields in dgvLeft, named like Outlook
    ''' ContactItem properties. Calling it after LoadPrevious would discard the restored dgvRight
    ''' selection.
    ''' </summary>
    Private Sub LoadLstbox()
        Try
            dgvLeft.Rows.Clear()
            dgvRight.Rows.Clear()

            AddToGrid(dgvLeft, "FirstName")
            AddToGrid(dgvLeft, "MiddleName")
            AddToGrid(dgvLeft, "LastName")
            AddToGrid(dgvLeft, "CompanyName")
            AddToGrid(dgvLeft, "Email2Address")
            AddToGrid(dgvLeft, "MobileTelephoneNumber")
            AddToGrid(dgvLeft, "WebPage")
            AddToGrid(dgvLeft, "BusinessAddressStreet")
            AddToGrid(dgvLeft, "BusinessAddressCity")
            AddToGrid(dgvLeft, "BusinessAddressPostalCode")
            AddToGrid(dgvLeft, "BusinessAddressState")
            AddToGrid(dgvLeft, "BusinessAddressCountry")
            AddToGrid(dgvLeft, "BusinessTelephoneNumber")
            AddToGrid(dgvLeft, "BusinessFaxNumber")
            AddToGrid(dgvLeft, "HomeAddressStreet")
            AddToGrid(dgvLeft, "HomeAddressCity")
            AddToGrid(dgvLeft, "HomeAddressPostalCode")
            AddToGrid(dgvLeft, "HomeAddressState")
            AddToGrid(dgvLeft, "HomeAddressCountry")
            AddToGrid(dgvLeft, "HomeTelephoneNumber")
            AddToGrid(dgvLeft, "HomeFaxNumber")
            AddToGrid(dgvLeft, "JobTitle")
            AddToGrid(dgvLeft, "OtherAddressStreet")
            AddToGrid(dgvLeft, "OtherAddressCity")
            AddToGrid(dgvLeft, "OtherAddressPostalCode")
            AddToGrid(dgvLeft, "OtherAddressState")
            AddToGrid(dgvLeft, "OtherAddressCountry")
            AddToGrid(dgvLeft, "OtherTelephoneNumber")
            AddToGrid(dgvLeft, "OtherFaxNumber")
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Starts the whole-folder path, which needs AnyCheck to pass first. Setting StartFrame is what
    ''' later steers lblNext8_Click and lblBack8_Click to the folder branch, and mBolTouch marks the
    ''' selection as changed for the other Next branches.
    ''' </summary>
    Private Sub lblupdate1_Click(sender As Object, e As EventArgs) Handles lblupdate1.Click
        Try
            If Not AnyCheck() Then
                MsgBox("Please select any contact folder", MsgBoxStyle.Critical)
                Exit Sub
            End If
            ' A visible PrgContactProcess is taken as work still running, so the click is ignored.
            If PrgContactProcess.Visible Then
                Exit Sub
            End If
            TabSend.Tag = "1"
            FillStringinScan()
            StartFrame = True
            EnableFrame(1)
            mBolTouch = True
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Back goes to frame 0 from the folder path, frame 6 from the swipe path and frame 4
    ''' otherwise. StartFrame is tested first, so it wins when both flags are set.
    ''' </summary>
    Private Sub lblBack8_Click(sender As Object, e As EventArgs) Handles btnback8.Click, lblBack8.Click
        Try
            If StartFrame Then
                EnableFrame(0)
            ElseIf FrameSwipe Then
                EnableFrame(6)
            Else
                EnableFrame(4)
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Moves to frame 2 once at least one update field is checked. Each of the three paths rebuilds
    ''' the recipients, the edit form (Mcontent) and the preview only when the selection changed,
    ''' then selects tab 0 and the first recipient.
    ''' </summary>
    Private Sub lblNext8_Click(sender As Object, e As EventArgs) Handles btnnext8.Click, lblNext8.Click
        Try
            Dim MbolSelection As Boolean
            MbolSelection = AvailCheckBoxes()
            If MbolSelection = False Then
                MsgBox("Please Select any Update field", MsgBoxStyle.Critical)
                Exit Sub
            End If
            If StartFrame Then
                ' strcon, strCon and StrCon are one variable, because VB names ignore case. It
                ' holds the folder label last built, so recipients are rebuilt only when
                ' lblSelFolder2 changed or chkFirstName_CheckedChanged cleared it. Under Option
                ' Compare Text, a change of letter case alone does not trigger a rebuild.
                If strcon <> lblSelFolder2.Text Then
                    FillString()
                    Mcontent = FillEditForm()
                    FillPreview()
                    strCon = lblSelFolder2.Text
                End If

                Me.TabSend.SelectedIndex = 0
                If cboTo.Items.Count > 0 Then
                    cboTo.SelectedIndex = 0
                End If
                EnableFrame(2)
                Exit Sub
            End If

            If SelectiveFrame = True Then
                ' Not applies to the comparison, so this reads: the label differs from strVar, or
                ' mBolTouch is set. mBolTouch and MbolTouch name the same field.
                If Not strVar = lblSelFolder2.Text Or mBolTouch = True Then
                    FillFromLsv()
                    Mcontent = FillEditForm()
                    FillPreview()
                    strVar = lblSelFolder2.Text
                    mBolTouch = False
                End If

                Me.TabSend.SelectedIndex = 0
                If cboTo.Items.Count > 0 Then
                    cboTo.SelectedIndex = 0
                End If
                EnableFrame(2)
                Exit Sub
            End If

            ' This is the same test as the selective branch. The swipe path takes recipients from
            ' the swiped grid rows, and the other path takes them from FillFromLsv.
            If Not strVar = lblSelFolder2.Text Or MbolTouch = True Then
                If FrameSwipe Then
                    AddComboFromSwipe(Trim(lblSelFolder2.Text))
                Else
                    FillFromLsv()
                End If
                Mcontent = FillEditForm()
                FillPreview()
                strVar = lblSelFolder2.Text
                MbolTouch = False
            End If

            Me.TabSend.SelectedIndex = 0
            If cboTo.Items.Count > 0 Then
                cboTo.SelectedIndex = 0
            End If
            EnableFrame(2)
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds both recipient combos from the dgvSwiped rows whose indexes are listed in strIndex.
    ''' Column 1 of each row gives the name shown after the folder prefix, and the row Tag gives the
    ''' entry ID, added at the same position in cboEntryId.
    ''' </summary>
    Private Sub AddComboFromSwipe(ByVal pFoldername As String)
        Dim mRow As DataGridViewRow
        Dim arrlst() As String
        Dim K As Integer

        Try
            cboTo.Items.Clear()
            cboEntryId.Items.Clear()
            Me.Cursor = Cursors.WaitCursor
            arrlst = Split(strIndex, DELIMETER, , vbTextCompare)

            ' Element 0 is skipped: for strIndex = DELIMETER & "3" & DELIMETER & "7", Split gives
            ' "", "3" and "7", so rows 3 and 7 are read. A non-numeric token makes CInt throw,
            ' which is logged and ends the loop.
            For k = 1 To UBound(arrlst)
                mRow = dgvSwiped(0, CInt(arrlst(k))).OwningRow
                cboTo.Items.Add(pFoldername & "\" & mRow.Cells(1).Value)
                cboEntryId.Items.Add(mRow.Tag)
            Next
            StrFolders = pFoldername
            ' Here the contact count is the number of entry IDs added, not a sum of folder Tags as
            ' in FillString.
            StrContacts = CStr(cboEntryId.Items.Count)

            lblSelected.Text = StrFolders
            lblTotalcontacts.Text = strContacts & " Contact(s) selected."
            lblTotal.Text = strContacts & " Contact(s) selected."
            lblcontactss.Text = strContacts & " Contact(s)."
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Walks every descendant of node depth first. Each checked one appends ",name" to StrFolders,
    ''' adds Val of its Tag to Contactcount and loads its contacts by the folder ID kept in
    ''' ImageKey. Children are visited even under an unchecked node, so a checked subfolder counts
    ''' on its own.
    ''' </summary>
    Private Sub FillStringNode(ByVal node As TreeNode)
        Try
            For Each chidNode As TreeNode In node.Nodes

                If chidNode.Checked Then
                    strfolders = StrFolders & "," & chidNode.Text
                    Contactcount = CLng(Contactcount + Val(chidNode.Tag))

                    FillCombo(chidNode.ImageKey)
                End If
                If chidNode.Nodes.Count > 0 Then
                    FillStringNode(chidNode)
                End If
            Next

        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Collects every checked folder in trvFolders, each root followed by its subtree, after
    ''' clearing the recipient combos and totals. The contact total is the node Tags summed through
    ''' Val, so a non-numeric Tag counts as 0.
    ''' </summary>
    Private Sub FillString()

        Dim K As Integer

        Try
            StrFolders = ""
            StrContacts = ""
            Contactcount = 0
            cboTo.Items.Clear()
            cboEntryId.Items.Clear()
            Me.Cursor = Cursors.WaitCursor
            For K = 0 To trvFolders.Nodes.Count - 1
                If trvFolders.Nodes(K).Checked Then
                    StrFolders = StrFolders & "," & trvFolders.Nodes(K).Text
                    Contactcount = CLng(Contactcount + Val(trvFolders.Nodes(K).Tag))
                    FillCombo(CType(trvFolders.Nodes(K).ImageKey, String))
                End If
                If trvFolders.Nodes(K).Nodes.Count > 0 Then
                    FillStringNode(trvFolders.Nodes(K))
                End If
            Next
            ' Every name was added with a leading comma, so Mid from position 2 drops the first
            ' one: ",Contacts,Work" becomes "Contacts,Work". With nothing checked the string stays
            ' "" and the count is 0, which lblsend1_Click rejects.
            StrFolders = Mid(StrFolders, 2)
            strContacts = CStr(Contactcount)
            lblSelected.Text = strfolders
            lblTotalcontacts.Text = strContacts & " Contact(s) selected."
            lblcontactss.Text = strContacts & " Contact(s)."
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds each ContactItem of the folder with entry ID pId to the recipient combos, shown as
    ''' address book name, a backslash and Email1Address. Each item is also stored in precontacts
    ''' keyed by EntryID. OfType drops items that are not ContactItem, and a Nothing folder adds
    ''' nothing.
    ''' </summary>
    Private Sub FillCombo(ByVal pId As String)
        Dim mov As Outlook.ContactItem
        Dim mFold As Outlook.MAPIFolder = Nothing
        Dim itms As IEnumerable(Of Outlook.ContactItem) = Nothing
        Try
            mFold = CType(olNs.GetFolderFromID(pId), Outlook.MAPIFolder)
            If Not mFold Is Nothing Then
                itms = mFold.Items.OfType(Of Outlook.ContactItem)
                ' Count() enumerates the items once for the maximum, and the For Each enumerates
                ' them again. The +1 keeps the final Value, which equals the count, within range.
                PrgConProcess.Maximum = itms.Count() + 1
                PrgConProcess.Value = 0
                PrgConProcess.Visible = True
                For Each mov In itms
                    cboTo.Items.Add(mov.Parent.AddressBookName & "\" & mov.Email1Address)
                    cboEntryId.Items.Add(CType(mov.EntryID, String))
                    precontacts.Add(mov.EntryID, mov)
                    PrgConProcess.Value = PrgConProcess.Value + 1
                Next
                PrgConProcess.Visible = False
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Clearing StrCon makes the next folder-path Next rebuild even when the folder label is
    ''' unchanged; MbolTouch does the same for the other paths.
    ''' </summary>
    Private Sub chkFirstName_CheckedChanged(sender As Object, e As EventArgs) Handles chkFirstName.CheckedChanged
        StrCon = ""
        MbolTouch = True
        TabSend.Tag = "1"
    End Sub
    ''' <summary>
    ''' Copies parentNode.Checked to every node under nodes, recursing with the same parent so all
    ''' levels take the top node's state. Each assignment raises AfterCheck again for that node,
    ''' which repeats the copy below it with the same value.
    ''' </summary>
    Private Sub CheckedOrUnCheckedNodes(parentNode As TreeNode,
                                nodes As TreeNodeCollection)
        Try
            If nodes.Count > 0 Then
                For Each Node As TreeNode In nodes
                    Node.Checked = parentNode.Checked
                    CheckedOrUnCheckedNodes(parentNode, Node.Nodes)
                Next
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Pushes a node's new check state to its whole subtree. EndUpdate sits in Finally, so painting
    ''' resumes even when the copy throws.
    ''' </summary>
    Private Sub trvFolders_AfterCheck(sender As Object, e As TreeViewEventArgs) Handles trvFolders.AfterCheck
        Try
            e.Node.TreeView.BeginUpdate()
            If e.Node.Nodes.Count > 0 Then
                CheckedOrUnCheckedNodes(e.Node, e.Node.Nodes)
            End If
        Catch ex As Exception
            LogData(ex)

        Finally
            e.Node.TreeView.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Val of "" and of "0" are both 0, so sending needs an earlier FillString or AddComboFromSwipe
    ''' that set a non-zero count.
    ''' </summary>
    Private Sub lblsend1_Click(sender As Object, e As EventArgs) Handles lblsend1.Click
        Try
            If Val(StrContacts) = 0 Then
                MsgBox("Please select any contact", MsgBoxStyle.Critical)
                Exit Sub
            End If
            EnableFrame(3)
            InitiateSendoutBox("Microsoft Outlook Outbox.")
            SendMailOutBox()
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Inserts a [[mnutxt]] merge token, into txtSubject when lblMailSubject.Tag is not empty and
    ''' otherwise into the body. A visible txtsource gets it at the caret, replacing any selection,
    ''' and a visible WebHeader gets it through AddFields. When both panels are visible, both
    ''' receive it.
    ''' </summary>
    Public Sub selectcontactfields(ByVal mnutxt As String)
        Try
            TabSend.Tag = "1"
            If lblMailSubject.Tag = "" Then
                If pnlsource.Visible = True Then
                    If txtsource.Visible = True Then
                        txtsource.SelectedText = "[[" & Mnutxt & "]]"
                        txtsource.Focus()
                    ElseIf txtsource.Visible Then
                        If mbolFooter = False Then
                            txtsource.Text = ""
                        End If
                        mbolFooter = True
                        txtsource.SelectedText = "[[" & Mnutxt & "]]"
                        txtsource.Focus()
                    End If

                End If

                If pnlsignature.Visible = True Then
                    If WebHeader.Visible = True Then

                        AddFields("[[" & Mnutxt & "]]")
                    ElseIf WebHeader.Visible Then

                        If mbolFooter = False Then
                            AssignStrToWebBrowser(WebHeader, "")
                        End If

                        mbolFooter = True
                        AddFields("[[" & Mnutxt & "]]")

                    End If
                End If
            Else
                txtSubject.SelectedText = "[[" & Mnutxt & "]]"
                txtSubject.Focus()
            End If

        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Writes pStr, wrapped in html and body tags unless bolAddCode is False, to View.Html under
    ''' GetCommonPath()\ContactsClinic, then loads that file into webb with Document.Write. The
    ''' write is serialised by the shared LogMutex.mutexFile, and ReleaseMutex sits in Finally so it
    ''' also runs after a failed write.
    ''' </summary>
    Public Sub AssignStrToWebBrowser(ByVal webb As System.Windows.Forms.WebBrowser, ByVal pStr As String, Optional ByVal bolAddCode As Boolean = True)

        Dim filename As String : filename = "View.Html"
        Try
            Dim Commonpath As String
            Dim bvisible As Boolean
            If bolAddCode Then
                pStr = "<Html><body>" & vbCrLf & pStr & vbCrLf & "</body></Html>"
            End If
            Commonpath = GetCommonPath()
            Dim mPath As String
            mPath = System.IO.Path.Combine(Commonpath, "ContactsClinic", filename)
            Dim fs As System.IO.FileStream
            Dim sw As StreamWriter = Nothing

            Try
                mutexFile = LogMutex.mutexFile
                mutexFile.WaitOne()
                ' FileMode.Create truncates an existing file, so the Seek to the end lands at 0
                ' and the file holds only this content.
                fs = New FileStream(mPath, FileMode.Create, FileAccess.Write)
                sw = New StreamWriter(fs)
                sw.BaseStream.Seek(0, SeekOrigin.End)
                sw.WriteLine(pStr)

                sw.Close()
            Catch ex As Exception
                If sw IsNot Nothing Then
                    sw.Close()
                End If
            Finally
                mutexFile.ReleaseMutex()
            End Try

            ' webb is made visible for the Write and then returned to its earlier visibility.
            bvisible = webb.Visible()
            If Not bvisible Then
                webb.Visible = True
            End If
            webb.Document.Write(System.IO.File.ReadAllText(mPath))

            webb.Visible = bvisible

        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Pastes Mnutxt at the WebHeader caret through the clipboard, then mirrors the header body
    ''' HTML into txtsource and sets MbolChange. Only earlier clipboard text is put back, and only
    ''' when it was non-empty; other clipboard content is not restored.
    ''' </summary>
    Private Sub AddFields(Mnutxt As String)
        Dim Clipboardtext As String
        Try
            If Mnutxt Is Nothing Then
                Exit Sub
            End If
            Clipboardtext = System.Windows.Forms.Clipboard.GetText()
            System.Windows.Forms.Clipboard.Clear()
            Clipboard.SetText(Mnutxt)
            WebHeader.Document.ExecCommand("paste", False, Nothing)
            txtsource.Text = WebHeader.Document.Body.OuterHtml
            MbolChange = True
            System.Windows.Forms.Clipboard.Clear()
            If Clipboardtext <> "" Then
                Clipboard.SetText(Clipboardtext)
            End If
            WebHeader.Focus()
            ' Reapplies the font family and size from the combo boxes to the header body after the
            ' paste.
            _htmlHeader.body.style.fontFamily = cboFont.Text
            _htmlHeader.body.style.fontSize = cboFontSize.Text
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Enables the font family and size combos and clears TOOLBUTTONSDISABLE, so the flag tracks
    ''' the state of the combos.
    ''' </summary>
    Private Sub EnableTb()
        Dim i As Integer
        Try
            cboFont.Enabled = True
            cboFontSize.Enabled = True
            TOOLBUTTONSDISABLE = False
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Does the reverse of EnableTb: it disables both font combos and sets TOOLBUTTONSDISABLE.
    ''' </summary>
    Private Sub DisableTb()
        Try
            cboFont.Enabled = False
            cboFontSize.Enabled = False
            TOOLBUTTONSDISABLE = True
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
End Class
