' Part of the Contacts form that mails a contact update form to a list of recipients, either
' through an SMTP server or through Outlook, and prepares the panels that drive it. SendMailSMTP
' builds one body, personalises subject and body per entry through ReplaceFields, and hands each
' message to SendToSMTP, counting successes for the status label. Loading routines read saved
' options from ConfigOpt, fill the compose controls and Outlook folder boxes, and switch the
' visible panel with EnableFrame. Helpers walk the folder tree to tell whether anything is checked
' and to list checked folder names. Errors are logged and swallowed, so callers see defaults
' rather than exceptions.
Option Compare Text

Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports Microsoft.Office.Interop

Partial Public Class Contacts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends one message per entry in cboEntryId, reading the recipient from the item at the same
    ''' index in cboTo, so the two lists must stay parallel and equally long. Progress, cancellation
    ''' and the final "n of m" count are reported through the form's labels.
    ''' </summary>
    Private Sub SendMailSMTP()
        Try
            Me.Cursor = Cursors.WaitCursor

            Dim lSentCount As Long
            Dim tsubject As String
            Dim lCurrentVal As Long

            Dim strSubject As String
            Dim strBody As String
            Dim strTempBody As String
            Dim bolSent As Boolean

            Dim len As Long

            Dim IsLowerVersion As Boolean

            Dim activesend As String
            tsubject = Trim(txtSubject.Text)
            ' Option Compare Text makes this blank test case-insensitive; a blank subject box
            ' falls back to gSubject.
            tsubject = IIf(Trim(tsubject) <> "", tsubject, gSubject)
            ' Takes the major part of the Outlook version string, so "16.0.x" gives 16. A version
            ' string without a dot makes InStr return 0, Mid gets length -1 and the catch ends the
            ' whole send.
            Dim activeVersion As Integer = CInt(Mid(olApp.Version, 1, (InStr(1, olApp.Version, ".", vbTextCompare) - 1)))

            ' Both branches build the body the same way; only IsLowerVersion differs, and it is
            ' passed on to SendToSMTP.
            If activeVersion < 9 Then
                strBody = BuildMailBody()
                IsLowerVersion = True
            Else
                strBody = BuildMailBody()
            End If

            prgbar1.Maximum = cboEntryId.Items.Count
            For len = 0 To cboEntryId.Items.Count - 1
                ' DoEvents lets a Cancel click run between messages, so the flag checked next can
                ' change mid-loop.
                System.Windows.Forms.Application.DoEvents()
                If Me.Cancel = True Then

                    lblprocess.Text = "Process Cancelled!"
                    lblstatus.Text = ""
                    lblBack4.Text = "Finish"
                    Me.Cursor = Cursors.Arrow
                    Exit Sub
                End If

                lblprocess.Text = ("Sending e-Mail " + CStr(len + 1) + " of " + CStr(cboEntryId.Items.Count) + ".")
                ' Keeps the text after the first backslash. With no backslash InStr returns 0, Mid
                ' starts at 1 and the whole item is used.
                activesend = Mid(cboTo.Items(len).ToString, InStr(1, cboTo.Items(len), "\", vbTextCompare) + 1)
                lblstatus.Text = "Sending Contacts Update Form to : " + activesend + "..."

                ' A loose address test: any text containing both "@" and "." is sent to. Skipped
                ' entries still advance the progress bar but are not counted as sent.
                If (InStr(activesend, "@", CompareMethod.Text) > 0) And (InStr(activesend, ".", CompareMethod.Text) > 0) Then

                    Dim pBody As String
                    strSubject = ReplaceFields(tsubject, cboEntryId.Items.Item(CInt(len)).ToString, True)

                    ' Works on a copy so every recipient starts from the same unreplaced template
                    ' body.
                    strTempBody = strBody

                    pBody = ReplaceFields(strTempBody, cboEntryId.Items.Item(CInt(len)).ToString, False)
                    bolSent = False

                    ' A body that becomes blank after field replacement is not sent and not
                    ' counted. The False argument makes SendToSMTP send HTML.
                    If Trim(pBody) <> "" Then bolSent = SendToSMTP(activesend, strSubject, pBody, False, IsLowerVersion)

                    If bolSent Then lSentCount = lSentCount + 1
                End If
                prgbar1.Value = prgbar1.Value + 1

                lCurrentVal = lCurrentVal + 1
                If lCurrentVal = 3 Then
                    lCurrentVal = 0
                End If
            Next

            If Me.Cancel = True Then
                lblprocess.Text = "Process Cancelled!"
            Else
                ' Singular wording for one entry; for 5 entries with 4 sent the label reads "4 of
                ' 5 mails are successfully sent."
                If (cboEntryId.Items.Count = 1) Then
                    lblprocess.Text = (CStr(lSentCount) + " of " + CStr(cboEntryId.Items.Count) + " mail is successfully sent.")

                Else
                    lblprocess.Text = (CStr(lSentCount) + " of " + CStr(cboEntryId.Items.Count) + " mails are successfully sent.")
                End If
            End If

            lblstatus.Text = ""

            lblCancel2.Text = "Finish"
            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Prepares the swipe panel: compose controls, saved previous values, panel 6, and the last
    ''' folders used for update and save. LoadComposeControls needs frmupdaterset to exist already,
    ''' as LoadFrameFirst creates it.
    ''' </summary>
    Public Sub LoadSwipeFrame()
        Try
            LoadComposeControls()
            MailCompose()
            LoadPrevious()
            EnableFrame(6)
            AssignLastOpenedFolder(txtFolder1, "SwipeUpdate")
            AssignLastOpenedFolder(txtFolder2, "SwipeSave")
            TabSend.Tag = CStr(1)
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Shows a saved Outlook folder in a text box, name as text and EntryID as tag. An empty option
    ''' or a lookup returning Nothing falls back to the default Contacts folder; if the lookup
    ''' throws, the box keeps its previous text and tag.
    ''' </summary>
    Private Function AssignLastOpenedFolder(pTxtFolder As TextBox, pSubkey As String)
        Try
            Dim objF As Outlook.MAPIFolder
            Dim strF As String
            strF = ConfigOpt.GetOption(pSubkey, "")
            If strF <> "" Then
                objF = olNs.GetFolderFromID(strF)
                If objF Is Nothing Then objF = olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)
            Else
                objF = olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)
            End If
            pTxtFolder.Text = objF.Name
            pTxtFolder.Tag = objF.EntryID
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' Sends through Outlook instead of SMTP. Returns True once Send is called and False on any
    ''' exception, which is logged.
    ''' </summary>
    Private Function SendToOutbox(ByVal pTo As String, ByVal pSubject As String, ByVal pBody As String, ByVal pbolplain As Boolean, ByVal pIsLowerVersion As Boolean) As Boolean
        Try
            Dim objO As Outlook.MailItem = olApp.CreateItem(Outlook.OlItemType.olMailItem)

            objO.To = pTo
            objO.Subject = pSubject

            ' Points the saved copy of the sent item at the Outbox folder rather than the default
            ' Sent Items.
            objO.SaveSentMessageFolder = olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderOutbox)

            If pIsLowerVersion = True Then
                objO.HTMLBody = pBody
            Else
                If pbolplain = True Then
                    objO.Body = pBody
                Else
                    ' Body is set first and HTMLBody last, so the item ends up with the HTML
                    ' content.
                    objO.Body = pBody
                    objO.HTMLBody = pBody
                End If
            End If

            objO.Send()
            objO = Nothing
            Return True
        Catch ex As Exception
            Log.LogData(ex)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Resets the progress display and labels before a send run and clears Cancel so the send loop
    ''' starts uncancelled.
    ''' </summary>
    Private Sub InitiateSendOutBox(ReplaceStr As String)
        Try
            lblstatus.Text = ""
            lblprocess.Text = ""
            lblSwipeHeader.Text = "Send Update Form Via " + ReplaceStr
            lblSendMails.Text = "Send Update Form Via " + ReplaceStr

            prgbar1.Visible = True
            prgbar1.Value = 0

            ' Spreads a fixed 7500 across the contact count; "50" contacts gives an interval of
            ' 150.
            ProgInterval = 7500 / Val(StrContacts)

            Cancel = False
            lblBack4.Text = "Cancel"
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds and sends one message with gSMTP's sender, server, port and credentials. True means
    ''' Send returned without error; failures are logged and give False. The Finally disposes the
    ''' message and client on both paths.
    ''' </summary>
    Private Function SendToSMTP(ByVal pTo As String, ByVal pSubject As String, ByVal pBody As String, ByVal pbolplain As Boolean, ByVal pIsLowerVersion As Boolean) As Boolean
        Dim msgMail As New MailMessage
        Dim smtpMail As New SmtpClient
        Dim strMsg As String = String.Empty

        Try
            With gSMTP
                Dim ma As New MailAddress(.FromEmail)
                msgMail.From = ma
                msgMail.To.Add(pTo)
                msgMail.Subject = pSubject

                ' The caller's flag decides HTML or plain text; SendMailSMTP always passes False,
                ' so its mail goes out as HTML.
                If pbolplain = True Then
                    msgMail.IsBodyHtml = False
                Else
                    msgMail.IsBodyHtml = True
                End If
                msgMail.Body = pBody
                smtpMail.Host = .SMTPAddress
                ' With EnableSsl, SmtpClient upgrades the session with STARTTLS.
                smtpMail.Port = .SMTPPort
                smtpMail.EnableSsl = True
                smtpMail.Credentials = New System.Net.NetworkCredential(.UserID, .Pwd)
                smtpMail.Send(msgMail)
            End With
            Return True
        Catch ex As Exception
            Log.LogData(ex)
            Return False
        Finally
            msgMail.Dispose()
            smtpMail.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Tests the SMTP settings by really sending an empty message with gSMTP's settings. Returns
    ''' "fine" on success, otherwise the exception text, so callers can compare with "fine" or show
    ''' the reason.
    ''' </summary>
    Private Function CheckSMTP() As String
        Dim smtpMail As New SmtpClient
        Try
            With gSMTP
                Using msgMail As New MailMessage(.FromEmail, "test@mail.example", "", "")
                    smtpMail.Host = .SMTPAddress
                    smtpMail.Port = .SMTPPort
                    smtpMail.EnableSsl = True
                    smtpMail.UseDefaultCredentials = True
                    ' These explicit credentials are assigned after UseDefaultCredentials, so they
                    ' are the ones the client sends.
                    smtpMail.Credentials = New System.Net.NetworkCredential(.UserID, .Pwd)
                    smtpMail.Send(msgMail)
                End Using

                Return "fine"
            End With
        Catch ex As Exception
            Log.LogData(ex)
            Return ex.Message
        Finally
            smtpMail.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' True as soon as any checkbox directly inside the four group boxes is checked. None checked,
    ''' or an exception, gives the Boolean default False; checkboxes nested deeper inside those
    ''' boxes are not seen.
    ''' </summary>
    Private Function AvailCheckBoxes() As Boolean
        Try
            Dim tcollection = grbHeader.Controls.OfType(Of CheckBox)()
            For Each tchk As CheckBox In tcollection
                If tchk.Checked = True Then Return True
            Next
            Dim fcollection = grbHome.Controls.OfType(Of CheckBox)()
            For Each fchk As CheckBox In fcollection
                If fchk.Checked = True Then Return True
            Next
            Dim dcollection = grbOther.Controls.OfType(Of CheckBox)()
            For Each dchk As CheckBox In dcollection
                If dchk.Checked = True Then Return True
            Next
            Dim rcollection = grbBusiness.Controls.OfType(Of CheckBox)()
            For Each rchk As CheckBox In rcollection
                If rchk.Checked = True Then Return True
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' Counts ticks and, on the hundredth, raises mbolTimeout, resets the counter and stops the
    ''' timer, so the flag is raised once per enable.
    ''' </summary>
    Private Sub tmrSMTP_Tick(sender As Object, e As EventArgs) Handles tmrSMTP.Tick
        Try
            Cntr = Cntr + 1
            If Cntr >= 100 Then
                mbolTimeout = True
                Cntr = 0
                tmrSMTP.Enabled = False
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the folder tree with either every folder or only contact folders, following the
    ''' checkbox.
    ''' </summary>
    Private Sub chkAllFolders_CheckedChanged(sender As Object, e As EventArgs) Handles chkAllFolders.CheckedChanged
        Try
            Me.Cursor = Cursors.WaitCursor

            If chkAllFolders.Checked Then
                Show_All_Folders()
            Else
                Show_Contact_Folders()
            End If
            Me.Cursor = Cursors.Arrow

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Depth-first search under Parent for any checked node, returning at the first hit. No checked
    ''' descendant, or an exception, leaves the default False.
    ''' </summary>
    Private Function CheckChildNodes(ByVal Parent As TreeNode) As Boolean
        Try
            For Each child As TreeNode In Parent.Nodes
                If child.Checked Then Return True
                If child.Nodes.Count > 0 Then
                    Dim tval As Boolean = CheckChildNodes(child)
                    If tval = True Then Return tval
                End If
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' True if any node in trvFolders, at any depth, is checked. Roots and their direct children
    ''' are tested here and deeper levels go through CheckChildNodes.
    ''' </summary>
    Private Function AnyCheck() As Boolean
        Try
            Dim i As Integer

            For i = 0 To trvFolders.Nodes.Count - 1
                If trvFolders.Nodes(i).Checked Then Return True
                For Each child As TreeNode In trvFolders.Nodes(i).Nodes
                    If child.Checked Then Return True
                    If child.Nodes.Count > 0 Then
                        Dim tval As Boolean = CheckChildNodes(child)
                        If tval = True Then Return tval
                    End If
                Next
            Next
            Return False
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' Appends ", " plus the text of each checked descendant to StrFolders, visiting each parent
    ''' before its own children.
    ''' </summary>
    Private Sub FillStringInScan1(node As TreeNode)
        Try
            For Each child As TreeNode In node.Nodes

                If child.Checked Then StrFolders = StrFolders + ", " + child.Text
                If child.Nodes.Count > 0 Then FillStringInScan1(child)
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Lists checked folder names into lblSelFolder2. With "Contacts" and its child "Friends"
    ''' checked, StrFolders becomes ", Contacts, Friends" and Mid(…, 2) leaves " Contacts, Friends",
    ''' still with a leading space.
    ''' </summary>
    Private Sub FillStringinScan()
        Try
            StrFolders = ""
            Me.Cursor = Cursors.WaitCursor
            Dim i As Integer
            For i = 0 To trvFolders.Nodes.Count - 1
                If trvFolders.Nodes(i).Checked Then StrFolders = StrFolders + ", " + trvFolders.Nodes(i).Text
                If trvFolders.Nodes(i).Nodes.Count > 0 Then FillStringInScan1(trvFolders.Nodes(i))
            Next i
            StrFolders = Mid(StrFolders, 2)

            ' The tag records whether the selection changed: "" when the list text differs from
            ' before, "No" when it is the same.
            If lblSelFolder2.Text <> StrFolders Then
                lblSelFolder2.Tag = ""
            Else
                lblSelFolder2.Tag = "No"
            End If
            lblSelFolder2.Text = StrFolders
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Changes panel z-order for each id; several ids can touch the same panel, and the checks run
    ''' in sequence. Id 0 runs two blocks and also clears the three frame flags. Id 6 sets
    ''' FrameSwipe and raises PnlCenter3. Id 2 also runs Compose_Click.
    ''' </summary>
    Public Sub EnableFrame(pId As Integer)
        Try
            If pId = 0 Then
                FrameSwipe = False
                StartFrame = False
                SelectiveFrame = False
                PnlCenter4.SendToBack()
                PnlCenter1.BringToFront()
            End If
            If pId = 7 Then
                PnlCenter3.SendToBack()
                PnlCenter6.BringToFront()
            End If
            If pId = 6 Then
                FrameSwipe = True
            End If
            If pId = 4 Then
                PnlCenter1.SendToBack()
                PnlCenter7.BringToFront()
            End If
            If pId = 1 Then
                PnlCenter1.SendToBack()
                PnlCenter2.SendToBack()
                PnlCenter8.BringToFront()
            End If

            If pId = 2 Then
                PnlCenter5.SendToBack()
                PnlCenter8.SendToBack()
                PnlCenter2.BringToFront()
                Me.Compose_Click()
            End If
            If pId = 0 Then
                PnlCenter4.SendToBack()
                PnlCenter7.SendToBack()
                PnlCenter1.BringToFront()
            End If
            If pId = 5 Then
                PnlCenter7.SendToBack()
                PnlCenter4.BringToFront()
            End If
            If pId = 3 Then
                PnlCenter2.SendToBack()
                PnlCenter5.BringToFront()
            End If
            If pId = 6 Then
                PnlCenter1.SendToBack()
                PnlCenter3.BringToFront()
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Gives frmupdaterset a reference to this form and flags it as loaded. Throws, and only logs,
    ''' if frmupdaterset has not been created yet.
    ''' </summary>
    Private Sub LoadComposeControls()
        Try
            frmupdaterset.mbolUptFrmLoad = True
            frmupdaterset.mfrmContacts = Me
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Fills the font list from installed font families, then restores the saved font name and
    ''' size, defaulting to "Verdana" and "2".
    ''' </summary>
    Private Sub MailCompose()
        Try
            Me.Cursor = Cursors.WaitCursor
            cboFont.Items.Clear()
            Dim strFont As String
            Dim strSize As String

            strFont = ConfigOpt.GetOption("FontName", "Verdana")

            strSize = ConfigOpt.GetOption("FontSize", "2")
            For Each thisFont As FontFamily In FontFamily.Families
                cboFont.Items.Add(thisFont.Name)
            Next
            If strFont <> "" Then cboFont.Text = CStr(strFont)
            If strSize <> "" Then cboFontSize.Text = CStr(strSize)

            If WebHeader.Visible = True Then
                WebHeader.Focus()
            End If

            WebHeader.Tag = "Load"

            lblVieww.Tag = "EDT"
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Fills mvB64Enc with the standard Base64 alphabet. Lowercase letters go to 26–51: Asc("a") is
    ''' 97 and Asc("G") is 71, so "a" lands at 26. Digits go to 52–61: Asc("0") is 48 and 48 + 4 =
    ''' 52. Slots 62 and 63 take "+" and "/".
    ''' </summary>
    Private Sub InitializeEncoding()
        Dim lngVal As Integer
        For lngVal = Asc("A") To Asc("Z")
            mvB64Enc(lngVal - Asc("A")) = CByte(lngVal)
        Next
        For lngVal = Asc("a") To Asc("z")
            mvB64Enc(lngVal - Asc("G")) = CByte(lngVal)
        Next
        For lngVal = Asc("0") To Asc("9")
            mvB64Enc(lngVal + 4) = CByte(lngVal)
        Next
        mvB64Enc(62) = Asc("+")
        mvB64Enc(63) = Asc("/")
    End Sub
    ''' <summary>
    ''' First-time setup. UpdaterSet must be created before LoadComposeControls, which writes into
    ''' it. Then folders, list box, compose controls, encoding table and previous values load, panel
    ''' 0 shows, and the months-since-update choice is restored.
    ''' </summary>
    Public Sub LoadFrameFirst()
        Try
            frmupdaterset = New UpdaterSet(Me, "Header")
            frmupdaterset.LoadUpdaterSet()
            Show_Contact_Folders()
            LoadLstbox()
            LoadComposeControls()
            MailCompose()
            InitializeEncoding()
            LoadPrevious()
            EnableFrame(0)
            cboLastUpdated.Items.Clear()
            cboLastUpdated.Items.Add("2")
            cboLastUpdated.Items.Add("3")
            cboLastUpdated.Items.Add("6")
            cboLastUpdated.Items.Add("12")

            Dim strPrev As String
            ' PrevUpdate holds a list index, not a month count; the default "1" selects "3". A
            ' non-numeric value makes CInt throw, and the catch then skips AssignStyleSheet.
            strPrev = ConfigOpt.GetOption("PrevUpdate", "1")
            If CInt(strPrev) >= 0 And CInt(strPrev) <= 4 Then
                cboLastUpdated.SelectedIndex = CInt(strPrev)
            Else
                cboLastUpdated.SelectedIndex = 0
            End If
            AssignStyleSheet(Me.WebHeader)
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Injects a stylesheet built from HtmlHelper.GetStyles and a script from
    ''' HtmlHelper.GetJavascript into the browser's document head. The browser's document must
    ''' already be loaded, since the head element is fetched by index 0.
    ''' </summary>
    Public Sub AssignStyleSheet(wBrowser As WebBrowser)
        Try
            Dim wname As String
            wname = wBrowser.Name

            Dim htmldoc As mshtml.IHTMLDocument2
            htmldoc = wBrowser.Document.DomDocument

            Dim htmlStyleSheet As mshtml.IHTMLStyleSheet2
            htmlStyleSheet = htmldoc.createStyleSheet("", 0)
            CObj(htmlStyleSheet).cssText = HtmlHelper.GetStyles()
            Dim webHeader_head As HtmlElement = wBrowser.Document.GetElementsByTagName("head")(0)

            Dim scriptEl As HtmlElement = wBrowser.Document.CreateElement("script")
            Dim element As mshtml.IHTMLScriptElement = CType(scriptEl.DomElement, mshtml.IHTMLScriptElement)

            element.text = HtmlHelper.GetJavascript()

            webHeader_head.AppendChild(scriptEl)
            ' Design mode is switched on for _htmlHeader, not for the wBrowser argument.
            _htmlHeader.designMode = "On"
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Only the exact text "1" checks the box; String.Equals is ordinal, so Option Compare Text has
    ''' no effect here. Any other value unchecks it, and Nothing throws, leaving the box as it was.
    ''' </summary>
    Private Sub SetFieldValue(chkk As CheckBox, st As String)
        Try
            If st.Equals("1") Then
                chkk.Checked = True
            Else
                chkk.Checked = False
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
End Class
