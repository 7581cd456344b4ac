' Scans an Outlook mail folder in one of two modes, and the constructor fixes which:
' contact-update replies or bounced mail. In update mode, ProcessFolder picks mails that carry an
' "Entry-ID" marker. ModifyBody wraps each of the 30 field labels at indexes 0 to 29 as "]] Label:
' [[", GetValue reads the text between the brackets, FindContact resolves the contact by entry ID,
' and ProcessBody hands everything to an Update form. In bounce mode, ProcessUndelivered stamps
' each mail or report item, collects addresses from matching bodies into the Undelivered form's
' hidden grid, looks them up in contact folders in batches through AddItem, and shows the outcome
' through Hideprocessundelivered. Process_Load must run before any processing because it creates
' frmupdaterset and gbouncecount, while mbolcancel, ProgInterval, mCount and the progress bar are
' shared by both paths. Option Compare Text makes =, <> and InStr without a compare argument
' ignore case throughout this file.
Option Compare Text
Imports System.ComponentModel
Imports System.Drawing
Imports System.Text.RegularExpressions
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.Reflection

''' <summary>
''' One instance serves a single mode for its whole life: the constructor sets mCurrentAction and
''' which buttons are visible, and nothing in the class switches them later.
''' </summary>
Public Class Process
    ''' <summary>
    ''' Progress step added per item, computed as a fixed total divided by the item count. For 100
    ''' items, 6345 / 100 gives 63.45, and assigning the running Double sum to the Integer progress
    ''' value rounds it.
    ''' </summary>
    Dim ProgInterval As Double
    Dim mContactItem As Object
    Dim Folderstr As String
    Dim FolderEntryid As String
    ''' <summary>
    ''' Set while one matched bounce item is handled, when its body contains a phrase from
    ''' dgvMailBox. Its addresses are then recorded with type "M" instead of "U" in dgvhidden, and
    ''' the flag is reset to False after each matched item.
    ''' </summary>
    Dim DangerBol As Boolean
    ''' <summary>
    ''' Indexes 0 and 1 are used as tallies. AddToList counts "DM" rows in mCount(0) and "MB" rows
    ''' in mCount(1), and Prelim reads both to decide which group headings to add.
    ''' btndelivered_Click and ProcessUndelivered zero them before a run.
    ''' </summary>
    Dim mCount(2) As Integer
    Dim Colchange As Boolean
    Dim NewConFolderId As String
    Dim Elbol As Boolean
    ''' <summary>
    ''' Identifies the mail currently being turned into an update: ProcessFolder stores that mail's
    ''' EntryID here just before calling ProcessBody.
    ''' </summary>
    Public EmailId As String
    ''' <summary>
    ''' Holds "UPDATES" or "BOUNCED", as set by the constructors. Process_FormClosed uses it to
    ''' choose which add-in reference to clear and which process button to re-enable.
    ''' </summary>
    Public mCurrentAction As String
    ''' <summary>
    ''' Cancel flag polled inside the processing loops. Process_FormClosed sets it to True, and
    ''' InitiateSettings and ProcessUndelivered reset it to False at the start of a run so an
    ''' earlier close does not cancel the next run.
    ''' </summary>
    Public mbolcancel As Boolean
    Const PR_BODY As Integer = 268435486
    ''' <summary>
    ''' Each of frmpick, frmupdate and frmUndeliverd is set back to Nothing by its FormClosed
    ''' handler. Code that finds Nothing builds and wires a new form; code that finds an instance
    ''' reuses the open one.
    ''' </summary>
    Private frmpick As Pick
    Private frmupdate As Update
    ''' <summary>
    ''' Created and loaded once in Process_Load. ModifyBody and ProcessBody read the field labels
    ''' from it through GetFieldReference, so processing before Load has run would fail on a Nothing
    ''' reference.
    ''' </summary>
    Private frmupdaterset As UpdaterSet
    Private frmUndeliverd As Undelivered

    ''' <summary>
    ''' Bounced-mail overload: shows the bounce-subject and delivered buttons, hides the update
    ''' button and preselects a folder through ShowProcessedFolder.
    ''' </summary>
    Public Sub New(ByVal st As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        mCurrentAction = "BOUNCED"
        Me.Text = "Process Bounced Mails - ContactsClinic"
        lblCaption.Text = "Process Bounced Mails"
        btnBounceSubject.Visible = True
        btndelivered.Visible = True
        btnprocess3.Visible = False
        ShowProcessedFolder()
    End Sub
    ''' <summary>
    ''' Contact-update overload: hides the two bounce-mode buttons and preselects a folder the same
    ''' way as the bounced-mail constructor.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mCurrentAction = "UPDATES"
        Me.Text = "Process Updates - ContactsClinic"
        lblCaption.Text = "Process Contacts Updates"
        btndelivered.Visible = False
        btnBounceSubject.Visible = False
        ShowProcessedFolder()
    End Sub

    ''' <summary>
    ''' Opens the purchase page with the system's default handler, then hides the trial panel. If
    ''' the launch throws, the error is logged and the panel stays visible because the hiding line
    ''' is skipped.
    ''' </summary>
    Private Sub lblPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPurchase.Click
        Try
            Const mPurURL As String = "http://www.vendor.example/contactsclinic"
            ' Fully qualified because, inside this class, the bare name Process would resolve to
            ' the form class itself and not to System.Diagnostics.Process.
            System.Diagnostics.Process.Start(mPurURL)
            pnlTrial.Visible = False
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub lblClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblClose.Click
        pnlTrial.Visible = False
    End Sub
    ''' <summary>
    ''' Clearing frmpick makes btnBrowse_Click build a new picker on the next click instead of
    ''' bringing a closed one to the front.
    ''' </summary>
    Private Sub pickformclosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Try
            frmpick = Nothing
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user pick a mail folder through the Pick dialog, and does nothing while MBOLFIRST
    ''' is True. The choice is copied only if frmpick still refers to the picker after ShowDialog
    ''' returns and its lblOk.Tag is "1". The node text becomes the displayed folder name, and the
    ''' node's ImageKey goes into Txtfolder.Tag. The process buttons pass that Tag to
    ''' GetFolderFromID, so the key must be the folder's entry ID.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            If MBOLFIRST = True Then Exit Sub
            lblcompleted.Visible = False
            If frmpick Is Nothing Then
                frmpick = New Pick
                If btnBounceSubject.Visible = True Then
                    frmpick.LoadOutlookFolders(Pick.enuItemType.olMailItem, "Select a folder for processing Bounced Mails:", False)
                Else
                    frmpick.LoadOutlookFolders(Pick.enuItemType.olMailItem, "Select a folder for processing Contacts Updates:", False)
                End If
                AddHandler frmpick.FormClosed, AddressOf pickformclosed
                ' ShowDialog blocks here until the picker is hidden or closed; the check that
                ' follows then reads its result.
                frmpick.ShowDialog()
            Else
                frmpick.BringToFront()
            End If
            If Not frmpick Is Nothing Then
                If frmpick.lblOk.Tag = "1" Then
                    Me.Txtfolder.Text = frmpick.trvFolders.SelectedNode.Text
                    Me.Txtfolder.Tag = frmpick.trvFolders.SelectedNode.ImageKey
                    frmpick.Close()
                    frmpick = Nothing
                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub


    ''' <summary>
    ''' Escape closes the form only once a run has finished (completed label showing) and the trial
    ''' panel is hidden. While the trial panel shows, Escape just hides the panel. During a run the
    ''' completed label is hidden, so Escape does nothing.
    ''' </summary>
    Private Sub Process_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Try
            If lblcompleted.Visible = True And pnlTrial.Visible = False Then
                If e.KeyCode = Keys.Escape Then
                    Me.Close()
                End If
            ElseIf pnlTrial.Visible = True Then
                If e.KeyCode = Keys.Escape Then
                    pnlTrial.Visible = False
                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Preselects the folder open in the active explorer when it holds mail items, otherwise the
    ''' Outbox. The name goes into Txtfolder.Text for display, and the EntryID goes into
    ''' Txtfolder.Tag, which btnprocess3_Click and btndelivered_Click resolve with GetFolderFromID.
    ''' </summary>
    Public Function ShowProcessedFolder()
        Try
            Dim tmpfolder As Outlook.MAPIFolder = olApp.ActiveExplorer().CurrentFolder
            If (tmpfolder Is Nothing) Or tmpfolder.DefaultItemType <> Outlook.OlItemType.olMailItem Then
                tmpfolder = olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderOutbox)
            End If
            Me.Txtfolder.Text = tmpfolder.Name
            Me.Txtfolder.Tag = tmpfolder.EntryID
            tmpfolder = Nothing
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    Private Sub ProcessFolderByMAPI(ByVal pFolder As Outlook.Folder)
        Try
            Dim mItems As Outlook.Items
            Dim mbody As String
            lblcompleted.Visible = False
            If pFolder.DefaultItemType <> Outlook.OlItemType.olMailItem Or pFolder Is Nothing Then
                MsgBox("Please select a valid Outlook folder.", MsgBoxStyle.Information, "ContactsClinic")
                Exit Sub
            End If
            Dim mSubQuery As String
            mSubQuery = SubQuery()
            If mSubQuery = "" Then
                If Me.cbopref.SelectedIndex = 3 Then
                    If Me.Txtfolder.Tag <> olApp.ActiveExplorer().CurrentFolder.EntryID Then
                        lblcompleted.Visible = True
                        Exit Sub
                    End If
                    mItems = olApp.ActiveExplorer().Selection
                Else
                    mItems = pFolder.Items
                End If
            Else
                mItems = pFolder.Items.Restrict(mSubQuery)
            End If
            If (mItems.Count = 0) Then
                Exit Sub
            End If
            InitiateSettings(mItems.Count)
            Dim mCurrentcount As Double
            mCurrentcount = 0
            Dim mSubject As String
            Me.Cursor = Cursors.WaitCursor
            mSubject = ConfigOpt.GetOption("Subject", "")
            mSubject = IIf(Trim(mSubject) <> "", mSubject, gSubject)
            Me.btnprocess3.Tag = ""
            Dim mmail As Outlook.MailItem
            mmail = mItems(1)
            mbody = mmail.HTMLBody
            If mbody <> "" Then
                If InStr(1, mbody, "Entry-ID") > 0 Then
                    If IsValidMail(mbody) Then
                        EmailId = mmail.SenderEmailAddress
                        ProcessBody(mbody, pFolder)
                    End If
                End If
                mCurrentcount = mCurrentcount + ProgInterval
                prbprocess.Value = mCurrentcount
                If prbprocess.Value > 6230 Then
                    prbprocess.Value = 6230
                End If
            End If
            lblcompleted.Text = "Process for Contacts Updates completed!"
            If prbprocess.Value > 6230 Then
                prbprocess.Value = 6230
            End If
            prbprocess.Visible = False
            btnprocess3.Text = "Process Contacts Updates"
            lblcompleted.Visible = True
            If Me.btnprocess3.Tag <> "" Then
                frmupdate.Close()
            End If
            Me.btnprocess3.Tag = ""
            mbolcancel = False
            mItems = Nothing
            mmail = Nothing
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Prepares shared state before any processing. It creates a fresh gbouncecount collection for
    ''' this session's bounce tallies, the Emailid form (loaded but not shown) with its close
    ''' handler, and the UpdaterSet that holds the field labels. It then restores the period choice
    ''' that Process_FormClosed saved as "PrefCombo", defaulting to index 0.
    ''' </summary>
    Private Sub Process_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            gbouncecount = New Collection
            frmemailid = New Emailid
            frmemailid.EmailLoad()
            AddHandler frmemailid.FormClosed, AddressOf emailidformclosed
            frmupdaterset = New UpdaterSet
            frmupdaterset.LoadUpdaterSettings()
            lbltrlMsg.Text = "Only " & 15 & " Contacts can be updated to the Outlook Contacts during Trial version"
            ' The stored option is converted implicitly to the combo index. A value outside the
            ' combo's range makes the assignment throw, and the Catch then skips hiding the
            ' completed label.
            Me.cbopref.SelectedIndex = ConfigOpt.GetOption("PrefCombo", "0")
            lblcompleted.Visible = False
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub lblhelp1_Click(sender As Object, e As EventArgs) Handles lblhelp1.Click
        AssignHelpFile()
    End Sub
    ''' <summary>
    ''' Clears the Emailid reference so btnBounceSubject_Click creates and shows a new form after
    ''' the user has closed this one.
    ''' </summary>
    Private Sub emailidformclosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs)
        Try
            frmemailid = Nothing
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the Emailid form modelessly and builds a new one only if the previous one was closed.
    ''' An existing hidden instance, such as the one loaded in Process_Load, is made visible and
    ''' brought to the front.
    ''' </summary>
    Private Sub btnBounceSubject_Click(sender As Object, e As EventArgs) Handles btnBounceSubject.Click
        Try
            If frmemailid Is Nothing Then
                frmemailid = New Emailid
                AddHandler frmemailid.FormClosed, AddressOf emailidformclosed
                frmemailid.Show()
            Else
                frmemailid.Visible = True
                frmemailid.BringToFront()
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the Outlook Restrict filter for the period combo, counting from today's midnight:
    ''' index 0 keeps items received in the last two days, 1 in the last seven days, and 2 in the
    ''' last month. For example, on the 10th, index 1 yields "[ReceivedTime] &gt;= '&lt;the
    ''' 3rd&gt;'", with the date written in the current culture's short format. For index 3 and
    ''' above nothing is assigned and the function returns Nothing, which the callers' comparison
    ''' with "" treats as empty.
    ''' </summary>
    Private Function SubQuery() As String
        Try
            If Me.cbopref.SelectedIndex <= 2 Then
                SubQuery = "[ReceivedTime] >= '"
                Select Case Me.cbopref.SelectedIndex
                    Case 0
                        SubQuery = SubQuery & DateAdd("d", -2, Now.Date) & "'"
                    Case 1
                        SubQuery = SubQuery & DateAdd("d", -7, Now.Date) & "'"
                    Case 2
                        SubQuery = SubQuery & DateAdd("m", -1, Now.Date) & "'"
                End Select
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' Clears frmupdate so ProcessBody creates and wires a new Update form if the user closes the
    ''' current one during a run.
    ''' </summary>
    Private Sub updateformclosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Try
            frmupdate = Nothing
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Update-mode scan of one folder. It chooses the items (period filter, explorer selection or
    ''' whole folder), sizes the progress step and creates a fresh Update form. It then walks the
    ''' items from last to first and sends each qualifying mail body to ProcessBody. Afterwards it
    ''' caps the bar, shows the completed label and restores the cancel flag and cursor.
    ''' </summary>
    Private Sub ProcessFolder(ByVal pFolder As Outlook.Folder)
        Try
            lblcompleted.Visible = False
            ' The folder must be a mail folder; any other folder type stops the run here with a
            ' message.
            If pFolder.DefaultItemType <> Outlook.OlItemType.olMailItem Or pFolder Is Nothing Then
                MsgBox("Please select a valid Outlook folder.", MsgBoxStyle.Information, "ContactsClinic")
                Exit Sub
            End If
            Dim mItems As Object
            Dim mbody As String
            Dim mmail As Outlook.MailItem
            Dim mSubQuery As String
            mSubQuery = SubQuery()
            ' An empty filter means either selection mode (index 3) or the whole folder. Selection
            ' mode is accepted only when the chosen folder is the one open in the active explorer,
            ' since the selection belongs to that folder. Otherwise the run ends with only the
            ' completed label shown.
            If mSubQuery = "" Then
                If Me.cbopref.SelectedIndex = 3 Then
                    If Me.Txtfolder.Tag <> olApp.ActiveExplorer().CurrentFolder.EntryID Then
                        lblcompleted.Visible = True
                        Exit Sub
                    End If
                    mItems = olApp.ActiveExplorer().Selection
                Else
                    mItems = pFolder.Items
                End If
            Else
                mItems = pFolder.Items.Restrict(mSubQuery)
            End If
            prbprocess.Visible = True
            ' Resets the cancel flag and the bar and sets ProgInterval from the item count. With
            ' 10 items each step is 634.5, so the last item brings the sum to 6345.
            InitiateSettings(mItems.Count)
            Dim mCount As Integer
            Dim mCurrentcount As Double
            mCurrentcount = 0
            Dim mSubject As String
            Me.Cursor = Cursors.WaitCursor
            mSubject = ConfigOpt.GetOption("Subject", "")
            mSubject = IIf(Trim(mSubject) <> "", mSubject, gSubject)
            ' Creates one new Update form per run; ProcessBody reuses it for every mail and
            ' rebuilds it only if the user closes it mid-run.
            frmupdate = New Update
            AddHandler frmupdate.FormClosed, AddressOf updateformclosed
            Me.btnprocess3.Tag = ""
            ' Outlook collections are 1-based, so the loop runs from Count down to 1.
            For mCount = mItems.Count To 1 Step -1
                ' On cancel, the cancelled text and button caption are shown, the Update form is
                ' closed if btnprocess3.Tag has been set, and the flag is cleared.
                If mbolcancel = True Then
                    lblcompleted.Text = "Process for Contacts Updates cancelled."
                    prbprocess.Visible = False
                    btnprocess3.Text = "Process Contacts Updates"
                    lblcompleted.Visible = True
                    If Me.btnprocess3.Tag <> "" Then
                        frmupdate.Close()
                    End If
                    Me.btnprocess3.Tag = ""
                    mbolcancel = False
                    mItems = Nothing
                    mmail = Nothing
                End If
                ' Only mail items are read. Report items and other types are skipped before the
                ' progress step, which is why the bar can end short of full.
                If TypeName(mItems.Item(mCount)) <> "MailItem" Then Continue For
                mmail = mItems.Item(mCount)
                mbody = mmail.Body
                If mbody = "" Then mbody = mmail.Body
                ' A mail needs both the "Entry-ID" marker and one of IsValidMail's phrases. Mail
                ' items lacking either one still advance the bar.
                If InStr(1, mbody, "Entry-ID") > 0 Then
                    If IsValidMail(mbody) Then
                        ' EmailId holds the source mail's entry ID while ProcessBody runs for it.
                        EmailId = mmail.EntryID
                        ProcessBody(mbody, pFolder)
                    End If
                End If
                mCurrentcount = mCurrentcount + ProgInterval
                ' The Double sum is rounded to Integer on assignment. With 3 mail items the bar
                ' reads 2115, 4230 and 6345.
                prbprocess.Value = mCurrentcount

            Next
            lblcompleted.Text = "Process for Contacts Updates completed!"
            ' Once the loop ends, the value is capped at 6230, so a run that reached 6345 ends at
            ' 6230.
            If prbprocess.Value > 6230 Then
                prbprocess.Value = 6230
            End If
            prbprocess.Visible = False
            lblcompleted.Visible = True
            ' This method only clears btnprocess3.Tag. If anything has set it during the run, the
            ' Update form is closed here.
            If Me.btnprocess3.Tag <> "" Then
                frmupdate.Close()
            End If
            Me.btnprocess3.Tag = ""
            mbolcancel = False
            mItems = Nothing
            mmail = Nothing
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Normalises an update reply so GetValue can find the values. Reply-quote markers after line
    ''' breaks are stripped, each configured label followed by a colon is rewritten as "]] Label:
    ''' [[", and "Entry-ID:" is rewritten last. Each value then starts after a "[[" and ends at the
    ''' "]]" placed in front of the next label. With labels "Name" and "City", "Name: Ann\r\nCity:
    ''' Rome\r\nEntry-ID: 0A1B" becomes "]] Name: [[ Ann\r\n]] City: [[ Rome\r\n]] Entry-ID: [[
    ''' 0A1B". On failure the function returns Nothing.
    ''' </summary>
    Public Function ModifyBody(ByVal pBody As String) As String
        Try
            Dim mfieldreference As String
            Dim mstr As String
            Dim mfrmupdaterset As UpdaterSet
            mstr = pBody
            mfrmupdaterset = frmupdaterset
            ' Removes one ">" quote level per line: "\r\n> City:" becomes "\r\n City:", while
            ' "\r\n>> City:" keeps one ">".
            mstr = Replace(mstr, vbCrLf & ">", vbCrLf, , , vbTextCompare)

            ' Labels are wrapped in a fixed index order that is not numeric, and the order matters
            ' when one label ends with another. If "City" were wrapped before "Other City", the
            ' longer label would become "Other ]] City: [[" and would no longer match as a whole.
            ' Matching ignores case through vbTextCompare.
            mfieldreference = mfrmupdaterset.GetFieldReference(0)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(1)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(2)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(3)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(4)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(5)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(6)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(7)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(8)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(9)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(10)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(15)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(16)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(18)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(17)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(19)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(20)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(21)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(11)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(12)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(22)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(13)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(14)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(23)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(24)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(25)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(26)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(27)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(28)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfieldreference = mfrmupdaterset.GetFieldReference(29)
            mstr = Replace(mstr, mfieldreference & ":", "]] " & mfieldreference & ": [[", , , vbTextCompare)
            mfrmupdaterset = Nothing
            ' Entry-ID is wrapped after all field labels, which creates the marker that
            ' ProcessBody reads with GetValue.
            mstr = Replace(mstr, ("Entry-ID:"), "]] Entry-ID: [[", , , vbTextCompare)
            ModifyBody = mstr
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' Cleans a raw entry ID by keeping only characters found in the comma-separated list of A to Z
    ''' and 0 to 9. The comparison runs after UCase, so lower-case letters pass too and keep their
    ''' original case. For example, " 00ab-12\r\n" gives "00ab12". Nothing yields "", and a logged
    ''' exception also yields "".
    ''' </summary>
    Private Function CheckValidEntryId(ByVal pEntryid As String) As String
        Try
            If pEntryid Is Nothing Then
                CheckValidEntryId = ""
                Exit Function
            End If
            Dim mCount As Integer
            Dim mlen As Integer
            Dim mchar As String
            Dim mvalidchars As String
            Dim mvalidEntryid As String = ""
            mvalidchars = "A,1,2,3,4,5,6,7,8,9,0,B,C,D,E,F,G,H,I,J,K,L,M,N,O,P,Q,R,S,T,U,V,W,X,Y,Z"
            mlen = pEntryid.Length
            For mCount = 1 To mlen
                mchar = UCase(Mid(pEntryid, mCount, 1))
                If InStr(1, mvalidchars, mchar, vbTextCompare) Then
                    mvalidEntryid = mvalidEntryid & Mid(pEntryid, mCount, 1)
                End If
            Next
            CheckValidEntryId = mvalidEntryid
        Catch ex As Exception
            Log.LogData(ex)
            CheckValidEntryId = ""
        End Try
    End Function
    ''' <summary>
    ''' Cuts the marked body just after the first occurrence of the cleaned entry ID, so text after
    ''' it is not searched for field values. The cut keeps one character past the ID: an ID "0A1B"
    ''' starting at position 20 gives Mid(body, 1, 24). When the ID does not occur verbatim, for
    ''' instance because cleaning removed characters, the whole body is returned. On error the
    ''' result is Nothing.
    ''' </summary>
    Private Function BuildFilterdBody(ByVal pBody As String, ByVal pEntryid As String) As String
        Try
            Dim mLen As Long
            mLen = InStr(1, UCase(pBody), UCase(pEntryid), vbTextCompare)
            If mLen > 0 Then
                BuildFilterdBody = Mid(pBody, 1, mLen + Len(pEntryid))
            Else
                BuildFilterdBody = pBody
            End If
        Catch ex As Exception
            Log.LogData(ex)
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Looks up a contact by entry ID through full scans and returns the first match or Nothing.
    ''' The default Contacts folder is checked first with String.Equals, an exact case-sensitive
    ''' match. Next, each top-level store folder's own items are compared with =, which ignores case
    ''' under Option Compare Text, and GetFolders then searches that store's subfolders depth-first.
    ''' The cost grows with every item in every store, and the default Contacts folder is visited a
    ''' second time during the store scan.
    ''' </summary>
    Private Function FindContact(ByVal pId As String, pFolder As Outlook.Folder) As Outlook.ContactItem
        Try
            Dim objFolderContacts As Outlook.MAPIFolder
            objFolderContacts = olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)
            Dim objFoldersContacts As Outlook.Items
            objFoldersContacts = objFolderContacts.Items
            For Each item In objFoldersContacts
                If TypeOf item Is Outlook.ContactItem Then
                    Dim newItem = item
                    If newItem.EntryID.Equals(pId) Then
                        Return newItem
                    End If
                End If
            Next
            For Each folder As Outlook.MAPIFolder In olNs.Folders
                Dim objFoldersContactsNew As Outlook.Items
                objFoldersContactsNew = folder.Items
                For Each itemx In objFoldersContactsNew
                    If TypeOf itemx Is Outlook.ContactItem Then
                        Dim newItemx = itemx
                        If newItemx.EntryID = pId Then
                            Return newItemx
                        End If
                    End If
                Next
                Dim subfolderitem As Outlook.ContactItem
                subfolderitem = GetFolders(folder, pId)
                If Not subfolderitem Is Nothing Then
                    Return subfolderitem
                End If
            Next
            Return Nothing
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' Depth-first search of a folder and all its subfolders for a contact whose EntryID equals
    ''' pid, ignoring case. Each visited path is written to the console. An exception inside one
    ''' subtree is logged there and that call returns Nothing, so the parent carries on with its
    ''' next subfolder.
    ''' </summary>
    Public Function GetFolders(ByVal folder As Outlook.MAPIFolder, ByVal pid As String) As Outlook.ContactItem
        Try
            Console.WriteLine(folder.FullFolderPath)
            Dim objFoldersContacts As Outlook.Items
            objFoldersContacts = folder.Items
            For Each item In objFoldersContacts
                If TypeOf item Is Outlook.ContactItem Then
                    Dim newItem = item
                    If newItem.EntryID = pid Then
                        Return newItem
                    End If
                End If
            Next
            For Each folder1 As Outlook.MAPIFolder In folder.Folders
                Dim itemx As Outlook.ContactItem
                itemx = GetFolders(folder1, pid)
                If Not itemx Is Nothing Then
                    Return itemx
                End If
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Turns an HTML fragment into plain text for the address fields. "&lt;br&gt;" and "&lt;BR&gt;"
    ''' become CRLF and "&amp;nbsp;" becomes a space; each tag is removed by the lazy "&lt;.*?&gt;"
    ''' pattern, which never spans a line break. For example, "&lt;b&gt;12 Main
    ''' St&lt;/b&gt;&lt;br&gt;Unit 4" gives "12 Main St\r\nUnit 4". Other entities are left as they
    ''' are. The method is Shared, so it touches no form state.
    ''' </summary>
    Public Shared Function RemoveHTMLTag(ByVal html As String) As String
        Try
            'Removes all HTML tagging from a passed string.
            html = html.Replace("<br>", vbCrLf).Replace("<BR>", vbCrLf).Replace("&nbsp;", " ")
            Return Regex.Replace(html, "<.*?>", [String].Empty)
        Catch ex As Exception
            Log.LogData(ex)
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Turns one update mail into a filled Update form. The body is marked by ModifyBody, and the
    ''' entry ID is read, cleaned and used to cut the body after it. FindContact resolves the ID; a
    ''' match that sits in Deleted Items is dropped, so the form treats it as a new contact. Thirty
    ''' values are then read with GetValue and passed to Loadvalues together with the contact or
    ''' Nothing. A mail whose entry ID cleans to "" produces no form.
    ''' </summary>
    Private Sub ProcessBody(ByVal pBody As String, ByVal pFolder As Outlook.Folder)
        Try
            Dim mbody As String
            mbody = ModifyBody(pBody)
            ' Reuses the run's Update form and rebuilds it only if updateformclosed cleared it
            ' after the user closed the form mid-run.
            If frmupdate Is Nothing Then
                frmupdate = New Update
                AddHandler frmupdate.FormClosed, AddressOf updateformclosed
            End If

            Dim mEntryid As String
            mEntryid = GetValue("Entry-ID", mbody)
            mEntryid = CheckValidEntryId(mEntryid)
            Dim mContactItem As Outlook.ContactItem
            If mEntryid <> "" Then
                Dim mfilterdBody As String
                mfilterdBody = BuildFilterdBody(mbody, mEntryid)
                mContactItem = FindContact(mEntryid, pFolder)
                If Not mContactItem Is Nothing Then
                    ' The contact's parent folder is compared with Deleted Items by entry ID;
                    ' contacts found there are ignored.
                    If mContactItem.Parent.EntryID = olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderDeletedItems).EntryID Then
                        mContactItem = Nothing
                    End If
                End If
                If mContactItem Is Nothing Then
                    ' mbolNewContact tells the Update form whether it has an existing contact to
                    ' change or must create a new one.
                    frmupdate.mbolNewContact = True
                Else
                    frmupdate.mbolNewContact = False
                End If
                ' The Update form carries the cleaned entry ID in its Tag.
                frmupdate.Tag = mEntryid

                Dim mdotname As String
                Dim mFirstName As String
                Dim mMI As String
                Dim mLastName As String
                Dim mAddress1 As String
                Dim mAddress2 As String
                Dim mCity As String
                Dim mPrimaryPhone As String
                Dim mWebPage As String
                Dim mTitle As String
                Dim mAssistantName As String
                Dim mSpouseName As String
                Dim mJobTitle As String
                Dim mNote As String
                Dim mCompanyName As String
                Dim mDepartMent As String
                Dim mOtherAddressStreet As String
                Dim mOtherAddressCity As String
                Dim mEmail2Address As String
                Dim mOtherMobile As String
                Dim mEmail3Addresse As String
                Dim mMobilePhone As String
                Dim mAssistantTelephoneNumber As String
                Dim mEmail1Address As String
                Dim mState As String
                Dim mOtherAddressCountry As String
                Dim mOtherAddressState As String
                Dim mCountry As String
                Dim mHomeAddressState As String
                Dim mHomeAddressCity As String

                ' Field indexes do not map to the variables in order. For example, index 22 feeds
                ' the city, 11 and 12 the two address lines, 13 the phone and 23 the first email.
                ' Changing which label sits at an index in UpdaterSet changes which contact field
                ' receives it here, and ModifyBody must wrap every index read here.
                mdotname = GetValue(frmupdaterset.GetFieldReference(0), mfilterdBody)
                mFirstName = GetValue(frmupdaterset.GetFieldReference(1), mfilterdBody)
                mMI = GetValue(frmupdaterset.GetFieldReference(2), mfilterdBody)
                mLastName = GetValue(frmupdaterset.GetFieldReference(3), mfilterdBody)
                ' The address lines are read from the tag-stripped copy, so a value with "<br>"
                ' inside comes back as one line, with two spaces where each break was, because
                ' GetValue turns CRLF into two spaces.
                mAddress1 = GetValue(frmupdaterset.GetFieldReference(11), RemoveHTMLTag(mfilterdBody))
                mAddress2 = GetValue(frmupdaterset.GetFieldReference(12), RemoveHTMLTag(mfilterdBody))
                mCity = GetValue(frmupdaterset.GetFieldReference(22), mfilterdBody)
                mPrimaryPhone = GetValue(frmupdaterset.GetFieldReference(13), mfilterdBody)
                mWebPage = Replace(LCase(GetValue(frmupdaterset.GetFieldReference(14), mfilterdBody)), "http//", "http://", , , vbTextCompare)
                mTitle = GetValue(frmupdaterset.GetFieldReference(4), mfilterdBody)
                mAssistantName = GetValue(frmupdaterset.GetFieldReference(5), mfilterdBody)
                mSpouseName = GetValue(frmupdaterset.GetFieldReference(8), mfilterdBody)
                mJobTitle = GetValue(frmupdaterset.GetFieldReference(10), mfilterdBody)
                mNote = GetValue(frmupdaterset.GetFieldReference(9), mfilterdBody)
                mCompanyName = GetValue(frmupdaterset.GetFieldReference(7), mfilterdBody)
                mDepartMent = GetValue(frmupdaterset.GetFieldReference(6), mfilterdBody)
                mOtherAddressStreet = GetValue(frmupdaterset.GetFieldReference(15), mfilterdBody)
                mOtherAddressCity = GetValue(frmupdaterset.GetFieldReference(16), mfilterdBody)
                mEmail2Address = GetValue(frmupdaterset.GetFieldReference(19), mfilterdBody)
                mOtherMobile = GetValue(frmupdaterset.GetFieldReference(21), mfilterdBody)
                mEmail3Addresse = GetValue(frmupdaterset.GetFieldReference(20), mfilterdBody)
                mMobilePhone = GetValue(frmupdaterset.GetFieldReference(17), mfilterdBody)
                mAssistantTelephoneNumber = GetValue(frmupdaterset.GetFieldReference(18), mfilterdBody)
                mEmail1Address = GetValue(frmupdaterset.GetFieldReference(23), mfilterdBody)

                mState = GetValue(frmupdaterset.GetFieldReference(24), mfilterdBody)
                mOtherAddressCountry = GetValue(frmupdaterset.GetFieldReference(27), mfilterdBody)
                mOtherAddressState = GetValue(frmupdaterset.GetFieldReference(29), mfilterdBody)
                mCountry = GetValue(frmupdaterset.GetFieldReference(28), mfilterdBody)
                mHomeAddressState = GetValue(frmupdaterset.GetFieldReference(26), mfilterdBody)
                mHomeAddressCity = GetValue(frmupdaterset.GetFieldReference(25), mfilterdBody)

                ' Gives the Update form a back reference to this form before Loadvalues runs.
                frmupdate.mobjFrmProcess = Me
                ' The argument order must match Loadvalues' parameter list exactly. All arguments
                ' are strings except the contact, which is Nothing for a new contact.
                frmupdate.Loadvalues(mContactItem, mdotname, mFirstName, mMI, mLastName, mAddress1, mAddress2, mCity, mPrimaryPhone, mWebPage, mTitle, mAssistantName, mSpouseName, mJobTitle, mNote, mCompanyName, mDepartMent, mOtherAddressStreet, mOtherAddressCity, mEmail2Address, mOtherMobile, mEmail3Addresse, mMobilePhone, mAssistantTelephoneNumber, mEmail1Address, mState, mOtherAddressCountry, mOtherAddressState, mCountry, mHomeAddressState, mHomeAddressCity)
            End If
            mContactItem = Nothing
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the value written after "Field:" in a body marked by ModifyBody. It finds the label
    ''' (ignoring case), the next "[[" after it and the next "]]" after that, and takes the text in
    ''' between. The search repeats from after each "]]", so for an ordinary field the last
    ''' occurrence wins, while ENTRY-ID stops at the first. A missing label gives "", a value with
    ''' no "]]" after it ends the search, and an exception is logged and gives Nothing.
    ''' </summary>
    Private Function GetValue(ByVal pField As Object, ByVal pBody As String) As String
        Dim mStart As Integer
        Dim mEnd As Integer
        Dim mvalue As String = ""
        Dim mInStr As String
        Try
            mStart = 1
            mInStr = UCase(pBody)
            ' InStr returns a 1-based position, while the IndexOf calls below are 0-based. Passing
            ' this result to IndexOf therefore starts the next search one character after the
            ' label's first letter.
            mStart = InStr(mStart, mInStr, UCase(pField) & ":", vbTextCompare)
            Do While mStart > 0
                mEnd = pBody.IndexOf("[[", mStart)
                If mEnd = -1 Then
                    mStart = pBody.ToUpper().IndexOf(pField.ToUpper() & ":", mStart + pField.ToString.Length)
                Else
                    Dim mCount As Integer
                    mCount = pBody.IndexOf("]]", mEnd)
                    If mCount = -1 Then Exit Do
                    If mCount <> 0 And mCount - mEnd >= 0 Then
                        ' Traced on "]] Name: [[ Ann ]]": the label is at 1-based position 4, "[["
                        ' at 0-based 9 and "]]" at 0-based 16. Mid(body, 11, 6) then returns "[
                        ' Ann ", which starts on the second "["; the cleanup after the loop
                        ' removes that bracket and leaves "Ann". Tabs become two spaces here.
                        mvalue = Trim(Replace(Mid(pBody, mEnd + 2, mCount - mEnd - 1), vbTab, "  ", , , vbTextCompare))
                        If UCase(pField) = "ENTRY-ID" Then
                            Exit Do
                        End If
                    End If
                    ' Continues after this "]]" to find a later copy of the same label. IndexOf
                    ' returns -1 when there is none, which ends the loop through its condition.
                    mStart = pBody.ToUpper().IndexOf(pField.ToUpper() & ":", mCount + 2)
                End If
                If mStart = 0 Then
                    Exit Do
                End If
            Loop
            ' Every "[" character is removed, including any inside the value itself, and line
            ' breaks become two spaces so the value is a single line.
            mvalue = Trim(Replace(mvalue, "[", "", , , vbTextCompare))
            mvalue = Trim(Replace(mvalue, vbCrLf, "  ", , , vbTextCompare)) 'Replace carriage return
            GetValue = mvalue
        Catch ex As Exception
            Log.LogData(ex)
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Prepares a run. It clears the cancel flag, sets the global GUPDATE to "U", zeroes the bar
    ''' and computes ProgInterval as 6345 divided by the count; 50 items give 126.9. With a count of
    ''' 0, the old ProgInterval is kept instead of dividing by zero.
    ''' </summary>
    Private Sub InitiateSettings(ByVal pCount As Integer)
        Try
            mbolcancel = False
            GUPDATE = "U"
            prbprocess.Value = 0
            If pCount <> 0 Then
                ProgInterval = Val(6345 / (pCount))
            End If
        Catch ex As Exception
            Log.LogData(ex)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Accepts a body that contains "ORIGINAL MESSAGE" or "CONTACTS UPDATE FORM" in any case. A
    ''' phrase found only at index 0, the very start of the body, does not count because the test is
    ''' greater than 0. Otherwise, or if the search throws, the result is False.
    ''' </summary>
    Private Function IsValidMail(ByVal pBody As String) As Boolean
        Dim mvar As Long
        Dim mvar1 As Long
        Try
            mvar = UCase(pBody).IndexOf("ORIGINAL MESSAGE")
            mvar1 = UCase(pBody).IndexOf("CONTACTS UPDATE FORM")
        Catch ex As Exception
            Log.LogData(ex)
            Exit Function
        End Try
        If mvar > 0 Then
            IsValidMail = True
            Exit Function
        ElseIf mvar1 > 0 Then
            IsValidMail = True
            Exit Function
        End If
    End Function
    ''' <summary>
    ''' Runs the update scan for the folder chosen in Txtfolder. For the duration, the button is
    ''' disabled, Exit is relabelled "Cancel" and the status caption reads "Processing...";
    ''' ProcessFolder runs synchronously on the UI thread. Afterwards the caption is cleared, or set
    ''' to the purchase text when it mentions "Expired" or GBOLTRL is set, and the buttons and
    ''' cancel flag are restored.
    ''' </summary>
    Private Sub btnprocess3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnprocess3.Click
        Try
            If Me.Txtfolder.Text = "" Then
                MsgBox("Please choose a valid Outlook folder only.", vbInformation + vbOKCancel)
                Exit Sub
            End If
            btnExit.Text = "Cancel"
            btnprocess3.Enabled = False
            SetCaptionString("Processing...")
            ProcessFolder(olNs.GetFolderFromID(Me.Txtfolder.Tag))
            If InStr(1, OlClinicStatus.Caption, "Processing", vbTextCompare) > 0 Then
                SetCaptionString("")
            End If
            If InStr(1, OlClinicStatus.Caption, "Expired", vbTextCompare) > 0 Or GBOLTRL Then
                SetCaptionString("Purchase ContactsClinic")
            End If
            btnExit.Text = "Exit"
            btnprocess3.Enabled = True
            mbolcancel = False
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Starts the bounce scan. The tallies are zeroed and ProcessUndelivered is posted with
    ''' BeginInvoke, so it runs on the UI thread after this handler returns. The caption checks
    ''' below therefore run before the scan starts, and Txtfolder.Tag is read only when the posted
    ''' call runs.
    ''' </summary>
    Private Sub btndelivered_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btndelivered.Click
        Try
            mCount(0) = 0
            mCount(1) = 0
            If Me.Txtfolder.Text = "" Then
                MsgBox("Please choose a valid Outlook folder.", vbOKCancel + vbInformation)
                Exit Sub
            End If
            btnExit.Text = "Cancel"
            SetCaptionString("Processing...")
            Me.BeginInvoke(New MethodInvoker(Sub() ProcessUndelivered(olNs.GetFolderFromID(Me.Txtfolder.Tag))))
            If InStr(1, OlClinicStatus.Caption, "Processing", vbTextCompare) > 0 Then
                SetCaptionString("")
            End If
            If InStr(1, OlClinicStatus.Caption, "Expired", vbTextCompare) > 0 Or GBOLTRL Then
                SetCaptionString("Purchase ContactsClinic")
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Drops from dgvhidden each address that now has a row in dgvUndelivered, matched on column 1,
    ''' so the rows left are addresses not found in the searched contact folders. Rows are walked
    ''' from the end so RemoveAt does not shift rows still to be visited. DELIMETER marker rows are
    ''' kept, and nothing is removed unless dgvUndelivered holds more than one row. Matching is
    ''' exact, which works because both grids store addresses in lower case.
    ''' </summary>
    Private Function ModifyHiddenList()
        Try
            Dim mRowsToRemove As Long
            Dim mEntryidhid As String
            Dim mDeletedFolderid As String
            Dim mRow As DataGridViewRow
            mDeletedFolderid = olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderDeletedItems).EntryID
            For mRowsToRemove = frmUndeliverd.dgvhidden.Rows.Count - 1 To 0 Step -1
                mEntryidhid = frmUndeliverd.dgvhidden.Rows(mRowsToRemove).Cells(0).Value
                If mEntryidhid <> DELIMETER Then
                    If frmUndeliverd.dgvUndelivered.Rows.Count > 1 Then
                        mRow = frmUndeliverd.dgvUndelivered.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells(1).Value.ToString.Equals(frmUndeliverd.dgvhidden.Rows(mRowsToRemove).Cells(0).Value)).FirstOrDefault
                        If Not mRow Is Nothing Then
                            frmUndeliverd.dgvhidden.Rows.RemoveAt(mRowsToRemove)
                            mRow = Nothing
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            Log.LogData(ex)
            Exit Function
        End Try
    End Function
    Private Function ValidateAndRemoveInvalidEmails()
        Try
            Dim mEmailid As String
            Dim mLoop As Long
            For mLoop = frmUndeliverd.dgvhidden.Rows.Count To 1 Step -1
                mEmailid = frmUndeliverd.dgvhidden.Rows(mLoop).Cells(1).Value
                If mEmailid <> DELIMETER Then
                    If InStr(UCase(mEmailid), "@LOCALHOST", vbTextCompare) > 0 Then
                        frmUndeliverd.dgvhidden.Rows.RemoveAt(mLoop)
                    ElseIf UBound(Split(Mid(mEmailid, 1, InStr(mEmailid, "@", vbTextCompare) - 1), ".", -1, vbTextCompare)) >= 3 Then
                        frmUndeliverd.dgvhidden.Rows.RemoveAt(mLoop)
                    End If
                End If
            Next
        Catch ex As Exception
            Log.LogData(ex)
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Searches the contact folders for one batch of addresses. BulidRes turns the
    ''' DELIMETER-separated list into a Restrict filter, and FindEmailAddressInRootFolders adds each
    ''' matching contact to dgvUndelivered with the given group key and colour.
    ''' </summary>
    Private Sub AddItem(ByVal pItem As String, ByVal pSort As String, ByVal pColor As Integer)
        Try
            Dim mstr As String
            mstr = BulidRes(pItem)
            FindEmailAddressInRootFolders(mstr, pSort, pColor)
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Takes the comma-separated entry IDs stored in a dgvhidden row, such as "X1,X2,". It checks
    ''' the first non-empty ID that resolves to an item and returns True when that item has no
    ''' "Processed" user property, False when it has one. An exception from the lookup is logged and
    ''' leaves the result False.
    ''' </summary>
    Private Function AddProcessedFlag(ByVal pEmailEntryId As String) As Boolean
        Try
            Dim mArr As String()
            Dim objMail As Object
            mArr = Split(pEmailEntryId, ",")
            Dim mOLoop As Integer
            For mOLoop = 0 To UBound(mArr)
                If mArr(mOLoop) <> "" Then
                    objMail = olNs.GetItemFromID(mArr(mOLoop))
                    If Not objMail Is Nothing Then
                        If objMail.UserProperties("Processed") Is Nothing Then
                            AddProcessedFlag = True
                        Else
                            AddProcessedFlag = False
                        End If
                        Exit Function
                    End If

                End If
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' Searches every top-level contact folder with the filter. It skips names that contain "cache"
    ''' or "}" or appear in InvalidFolders, compared in lower case. For each matching contact it
    ''' finds the dgvhidden row of its address, reads the bounce tally from gbouncecount and calls
    ''' AddToList. FindEmailAddressInSubFolders is called for every top-level folder, whether or not
    ''' it holds contacts, so contact subfolders under non-contact roots are reached.
    ''' </summary>
    Sub FindEmailAddressInRootFolders(ByVal pQuery As String, ByVal pSort As String, ByVal pColor As Integer)
        Dim mintBouncedCount As Long
        Try

            Dim objFolder As Outlook.MAPIFolder
            Dim objFolderItems As Outlook.Items
            Dim objContactItem As Outlook.ContactItem
            For Each objFolder In olNs.Folders
                If objFolder.DefaultItemType = Outlook.OlItemType.olContactItem Then
                    If objFolder.Name.ToLower.Contains("cache") Or InvalidFolders.Contains(objFolder.Name.ToLower) Then
                        Continue For
                    End If
                    If objFolder.Name.ToLower.Contains("}") Then Continue For
                    ' The filter matches contacts whose Email1Address equals any address in the
                    ' batch; other address fields are not checked.
                    objFolderItems = objFolder.Items.Restrict(pQuery)
                    If objFolderItems.Count > 0 Then
                        For Each objContactItem In objFolderItems
                            Dim mrowselect1 As System.Windows.Forms.DataGridViewRow
                            Dim mbol As Boolean
                            ' dgvhidden stores addresses in lower case, so the contact's
                            ' Email1Address is lower-cased before the exact comparison.
                            mrowselect1 = frmUndeliverd.dgvhidden.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells(0).Value.ToString.ToLower.Equals(LCase(objContactItem.Email1Address))).FirstOrDefault
                            mbol = AddProcessedFlag(mrowselect1.Cells(3).Value)
                            Dim objbounce As Clsbounce = Nothing
                            ' Collection keys ignore case, so a tally stored under "Ann@Host" is
                            ' found for "ann@host".
                            If gbouncecount.Contains(objContactItem.Email1Address) Then
                                objbounce = gbouncecount(objContactItem.Email1Address)
                            End If
                            If Not objbounce Is Nothing Then
                                mintBouncedCount = objbounce.value
                            End If
                            AddToList(objContactItem.Email1Address, objContactItem.FirstName, objContactItem.BusinessAddressCountry, objContactItem.CompanyName, objContactItem.BusinessAddressState, objContactItem.BusinessAddressCity, objContactItem.EntryID, objFolder.Name, pSort, pColor, mintBouncedCount, mrowselect1)
                            mrowselect1 = Nothing
                        Next
                    End If
                    objContactItem = Nothing
                End If
                FindEmailAddressInSubFolders(objFolder, pQuery, pSort, pColor)
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Recursive part of the contact search. Unlike the root pass, it recurses only into subfolders
    ''' that are themselves contact folders, so a contact folder nested under a mail folder below
    ''' the root is not searched. Folders named "CC-Invalid Contacts" are skipped. An exception
    ''' stops this call's loop, so the remaining sibling folders at that level are not searched.
    ''' </summary>
    Private Sub FindEmailAddressInSubFolders(ByVal pOlmap As Outlook.MAPIFolder, ByVal pQuery As String, ByVal pSort As String, ByVal pColor As Integer)
        Dim mintBouncedCount As Long
        Try
            Dim objFolder As Outlook.MAPIFolder
            Dim objFolderItems As Outlook.Items
            Dim objContactItem As Outlook.ContactItem
            For Each objFolder In pOlmap.Folders
                If objFolder.DefaultItemType = Outlook.OlItemType.olContactItem Then
                    If objFolder.Name = "CC-Invalid Contacts" Then Continue For
                    objFolderItems = objFolder.Items.Restrict(pQuery)
                    If objFolderItems.Count > 0 Then
                        For Each objContactItem In objFolderItems
                            Dim mrowselect1 As System.Windows.Forms.DataGridViewRow
                            Dim mbol As Boolean
                            mrowselect1 = frmUndeliverd.dgvhidden.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells(0).Value.ToString.ToLower.Equals(LCase(objContactItem.Email1Address))).FirstOrDefault
                            mbol = AddProcessedFlag(mrowselect1.Cells(3).Value)
                            Dim objbounce As Clsbounce = Nothing
                            If gbouncecount.Contains(objContactItem.Email1Address) Then
                                objbounce = gbouncecount(objContactItem.Email1Address)
                            End If
                            If Not objbounce Is Nothing Then
                                mintBouncedCount = objbounce.value
                            End If
                            AddToList(objContactItem.Email1Address, objContactItem.FirstName, objContactItem.BusinessAddressCountry, objContactItem.CompanyName, objContactItem.BusinessAddressState, objContactItem.BusinessAddressCity, objContactItem.EntryID, objFolder.Name, pSort, pColor, mintBouncedCount, mrowselect1)
                            mrowselect1 = Nothing
                        Next
                    End If
                    objContactItem = Nothing
                    FindEmailAddressInSubFolders(objFolder, pQuery, pSort, pColor)
                End If
            Next
        Catch ex As Exception
            Log.LogData(ex)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Appends one contact row to dgvUndelivered and counts it by group in mCount: "MB" in index 1,
    ''' "DM" in index 0. Column 1 holds the lower-cased address that ModifyHiddenList matches on,
    ''' column 10 holds the mail entry IDs copied from the dgvhidden row, and the row's Tag holds
    ''' the contact's EntryID. Folder names that contain "cache" are skipped.
    ''' </summary>
    Private Sub AddToList(ByVal pEmail As String, ByVal pName As String, ByVal pCountry As String, ByVal pCompanyName As String, ByVal pState As String, ByVal pCity As String, ByVal pEntryid As String, ByVal pFoldername As String, ByVal pSort As String, ByVal pColor As Integer, ByVal pBouncedCount As Long, ByVal pSrcItmx As DataGridViewRow)
        Try
            If pFoldername.ToLower.Contains("cache") Then Exit Sub
            frmUndeliverd.dgvUndelivered.Rows.Add()
            Dim mrowinsert As DataGridViewRow
            mrowinsert = frmUndeliverd.dgvUndelivered.Rows(frmUndeliverd.dgvUndelivered.Rows.Count - 1)
            If pSort = "MB" Then
                mCount(1) = mCount(1) + 1
            ElseIf pSort = "DM" Then
                mCount(0) = mCount(0) + 1
            End If
            mrowinsert.Cells(0).Value = "1"
            mrowinsert.Cells(1).Value = LCase(pEmail)
            mrowinsert.Cells(2).Value = pBouncedCount
            mrowinsert.Cells(3).Value = pName
            mrowinsert.Cells(4).Value = pCountry
            mrowinsert.Cells(5).Value = pCompanyName
            mrowinsert.Cells(6).Value = pState
            mrowinsert.Cells(7).Value = pCity
            mrowinsert.Cells(8).Value = pFoldername
            mrowinsert.Cells(9).Value = "View / Edit"
            mrowinsert.Cells(10).Value = pSrcItmx.Cells(3).Value
            ' The sort key is the group plus a five-digit count, so "DM" with 3 bounces gives
            ' "DM00003". Prelim writes the keys "D", "L" and "M" to the same cell, and compared as
            ' text, "D" < "DM00003" < "L" < "M" < "MB00001".
            mrowinsert.Cells(11).Value = pSort & Format(pBouncedCount, "00000")
            mrowinsert.Tag = pEntryid
            ' Mailbox-full rows start with "0" in the first cell, and undelivered rows start with
            ' "1".
            mrowinsert.Cells(0).Value = IIf(pSort = "MB", "0", "1")
            mrowinsert.Cells(7).Style.ForeColor = System.Drawing.Color.Blue
            ' Column 7 starts blue. The callers pass 2 for undelivered rows, which makes the text
            ' black, and 3 for mailbox-full rows, which makes columns 1 to 6 red. A value of 1
            ' marks the address and city in dark red.
            If pColor = 1 Then
                mrowinsert.Cells(7).Style.ForeColor = ColorTranslator.FromHtml("#CE2029")
                mrowinsert.Cells(1).Style.ForeColor = ColorTranslator.FromHtml("#CE2029")
            End If
            If pColor = 2 Then
                mrowinsert.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
                mrowinsert.Cells(6).Style.ForeColor = System.Drawing.Color.Black
            End If
            If pColor = 3 Then
                mrowinsert.Cells(1).Style.ForeColor = System.Drawing.Color.Red
                mrowinsert.Cells(2).Style.ForeColor = System.Drawing.Color.Red
                mrowinsert.Cells(3).Style.ForeColor = System.Drawing.Color.Red
                mrowinsert.Cells(4).Style.ForeColor = System.Drawing.Color.Red
                mrowinsert.Cells(5).Style.ForeColor = System.Drawing.Color.Red
                mrowinsert.Cells(6).Style.ForeColor = System.Drawing.Color.Red
            End If
        Catch ex As Exception
            Log.LogData(ex)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Builds the Restrict filter for one batch. Each non-empty part is prepended, so "a" followed
    ''' by "b" gives "[Email1Address] = 'b' OR [Email1Address] = 'a' OR ".
    ''' </summary>
    Private Function BulidRes(ByVal pEmail As String) As String
        Dim j As Integer
        Dim mDetail() As String
        Dim mstr As String = ""
        Try
            mDetail = Split(pEmail, DELIMETER)
            For j = 0 To UBound(mDetail)
                If mDetail(j) <> "" Then
                    mstr = "[Email1Address] = '" & mDetail(j) & "' OR " & mstr
                End If
            Next
            ' Trimming removes the final space, and keeping the untrimmed length minus 3
            ' characters drops the trailing "OR", leaving one trailing space. With no non-empty
            ' parts the length is negative, Left throws, and after logging the function returns
            ' Nothing.
            mstr = Strings.Left(Trim(mstr), Len(mstr) - 3)
            BulidRes = mstr
        Catch ex As Exception
            Log.LogData(ex)
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' Appends group heading rows after the contact rows. "Undelivered Mails" with key "D" is added
    ''' when any "DM" row was added. A line of 27 dashes with key "L" is added only when both groups
    ''' exist. "Mailbox Full Emails " with key "M" is added when any "MB" row was added. Their keys
    ''' place them once the grid is sorted.
    ''' </summary>
    Private Sub Prelim()
        Try
            If mCount(0) > 0 Then
                frmUndeliverd.dgvUndelivered.Rows.Add()
                Dim mrow As DataGridViewRow
                mrow = frmUndeliverd.dgvUndelivered.Rows(frmUndeliverd.dgvUndelivered.Rows.Count - 1)
                mrow.Cells(0).Value = "1"
                mrow.Cells(1).Value = "Undelivered Mails"
                mrow.DefaultCellStyle.Font = New Font("Tahoma", 8.25, FontStyle.Bold)
                mrow.DefaultCellStyle.ForeColor = ColorTranslator.FromHtml("#CE2029")
                mrow.Cells(11).Value = "D"
            End If
            If mCount(1) > 0 Then
                If mCount(0) > 0 Then
                    frmUndeliverd.dgvUndelivered.Rows.Add()
                    Dim mrow As DataGridViewRow
                    mrow = frmUndeliverd.dgvUndelivered.Rows(frmUndeliverd.dgvUndelivered.Rows.Count - 1)
                    mrow.Cells(0).Value = "1"
                    mrow.Cells(1).Value = New String("-", 27)
                    mrow = frmUndeliverd.dgvUndelivered.Rows(frmUndeliverd.dgvUndelivered.Rows.Count - 1)
                    mrow.DefaultCellStyle.Font = New Font("Tahoma", 8.25, FontStyle.Bold)
                    mrow.Cells(11).Value = "L"
                End If
                frmUndeliverd.dgvUndelivered.Rows.Add()
                Dim mrow1 As DataGridViewRow
                mrow1 = frmUndeliverd.dgvUndelivered.Rows(frmUndeliverd.dgvUndelivered.Rows.Count - 1)
                mrow1.Cells(0).Value = "1"
                mrow1.Cells(1).Value = "Mailbox Full Emails "
                mrow1 = frmUndeliverd.dgvUndelivered.Rows(frmUndeliverd.dgvUndelivered.Rows.Count - 1)
                mrow1.DefaultCellStyle.Font = New Font("Tahoma", 8.25, FontStyle.Bold)
                mrow1.DefaultCellStyle.ForeColor = ColorTranslator.FromHtml("#CE2029")
                mrow1.Cells(11).Value = "M"
            End If
        Catch ex As Exception
            Log.LogData(ex)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Result display that runs when selection mode was requested for a folder that is not open in
    ''' the explorer. A cancel closes the Undelivered form. Otherwise ModifyHiddenList prunes
    ''' resolved addresses; if both grids are then empty the form is closed and cleared. If not,
    ''' frmUndeliverd is replaced by a newly loaded Undelivered form, its labels are set and it is
    ''' shown before this form closes.
    ''' </summary>
    Private Sub ProcessUndeliveredmail(ByVal pFolder As Outlook.MAPIFolder)
        Try
            lblcompleted.Visible = True
            btnExit.Text = "Exit"
            Me.Cursor = Cursors.Arrow
            If mbolcancel Then
                mbolcancel = False
                lblcompleted.Text = "Process for Undelivered Mails cancelled!"
                frmUndeliverd.Close()
            Else
                ModifyHiddenList()
                If frmUndeliverd.dgvhidden.Rows.Count = 0 And frmUndeliverd.dgvUndelivered.Rows.Count = 0 Then
                    lblcompleted.Text = "No valid undelivered mail is found."
                    frmUndeliverd.Close()
                    frmUndeliverd = Nothing
                Else
                    frmUndeliverd = New Undelivered
                    frmUndeliverd.LoadValues()
                    AddHandler frmUndeliverd.FormClosed, AddressOf Undeliverdformclosed
                    With frmUndeliverd
                        .lblCaption.Text = "Maintenance Wizard - Process Undeliverable mails from " & pFolder.Name
                        .lblCaption.Tag = pFolder.Name
                        If .dgvUndelivered.Rows.Count = 0 Then
                            .lblNoItems.Visible = True
                            .lblNoItems.Text = "The Bounced Emails are not found in Outlook Contacts. Click to view Unresolved Emails(" & .dgvhidden.Rows.Count & ")"
                            .lblNoItems.Enabled = True
                        Else
                            .lblNoItems.Visible = False
                        End If
                        If .dgvhidden.Rows.Count = 0 Then
                            .lblUnresolvedMails.Visible = False
                        Else
                            .lblUnresolvedMails.Text = "Unresolved Emails(" & .dgvhidden.Rows.Count & ")"
                            .lblUnresolvedMails.Visible = True
                        End If

                        frmUndeliverd.Show()
                    End With
                    ' Closing raises Process_FormClosed, which sets mbolcancel and clears the
                    ' add-in's reference to this form.
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the item the user is looking at. In an explorer window (either type name, "Explorer"
    ''' or "ExplorerClass", is accepted) it is the first selected item; in an inspector it is the
    ''' open item. Otherwise it returns Nothing, as it also does after logging the error raised when
    ''' nothing is selected.
    ''' </summary>
    Public Function GetCurrentItem() As Object
        Try
            Dim mAppType As String
            Dim mResult As Boolean
            mAppType = TypeName(olApp.ActiveWindow)
            mResult = mAppType = "Explorer" OrElse mAppType = "ExplorerClass"
            If mResult Then
                GetCurrentItem = olApp.ActiveExplorer().Selection.Item(1)
                Exit Function
            End If
            mResult = mAppType = "Inspector"
            If mResult Then
                GetCurrentItem = olApp.ActiveInspector.CurrentItem
                Exit Function
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' Clears frmUndeliverd so the next run builds a new Undelivered form.
    ''' </summary>
    Private Sub Undeliverdformclosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Try
            frmUndeliverd = Nothing
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Function ExtractEmailAddressesFromString(ByVal source As String) As String()
        Dim matches As MatchCollection = Regex.Matches(source, "([a-zA-Z0-9_\-\.]+)@([a-zA-Z0-9_\-\.]+)\.([a-zA-Z]{2,5})")
        Dim i As Integer
        Dim emails(matches.Count - 1) As String
        For i = 0 To emails.Length - 1
            emails(i) = matches(i).Value
        Next
        Return emails
    End Function
    ''' <summary>
    ''' Bounce-mode scan in two phases. Phase one visits each mail or report item of the chosen set
    ''' and stamps it with a "Processed" user property. When the item's subject contains an entry
    ''' from the Emailid form's dgvUndeliver grid, its body addresses go into dgvhidden, one row per
    ''' address, with type "U" or "M" and the list of source entry IDs. Phase two sends those
    ''' addresses in batches to AddItem to find the matching contacts, and Prelim adds the group
    ''' headings. Hideprocessundelivered then shows the outcome.
    ''' </summary>
    Private Sub ProcessUndelivered(ByVal pFolder As Outlook.MAPIFolder)
        Dim msubQuery As String
        Dim mFoundBol As Boolean
        Dim mInteger As Integer
        Dim mBouncedEmailids As String = ""
        Dim mhiddenEntryid As String = ""
        Dim mentryid As String = ""
        Dim objItem As Object = Nothing
        Dim rowitem As DataGridViewRow = Nothing
        Dim objItemnew As Object
        Dim mcurrecount As Double
        Dim objMailItem As Outlook.MailItem = Nothing
        Dim objReportItem As Outlook.ReportItem = Nothing
        Dim mLoop As Long
        Try
            mCount(0) = 0
            mCount(1) = 0
            mbolcancel = False
            Dim objselection As Outlook.Selection
            Dim mMailbody As String
            lblcompleted.Visible = False
            If pFolder.DefaultItemType <> Outlook.OlItemType.olMailItem Or pFolder Is Nothing Then
                MsgBox("Please select a valid Outlook folder.", MsgBoxStyle.Information, "ContactsClinic")
                Exit Sub
            End If
            msubQuery = SubQuery()
            If msubQuery = "" Then
                ' Selection mode with a folder that is not the one open: ProcessUndeliveredmail
                ' runs first, and the scan then continues over the folder's full item set.
                If Me.cbopref.SelectedIndex = 3 Then
                    If Me.Txtfolder.Tag <> olApp.ActiveExplorer().CurrentFolder.EntryID Then
                        If frmUndeliverd Is Nothing Then
                            frmUndeliverd = New Undelivered
                            frmUndeliverd.LoadValues()
                            AddHandler frmUndeliverd.FormClosed, AddressOf Undeliverdformclosed
                        End If
                        ProcessUndeliveredmail(pFolder)
                        objItem = pFolder.Items
                    Else
                        objselection = olApp.ActiveExplorer().Selection
                        objItem = objselection
                    End If
                Else
                    objItem = pFolder.Items
                End If
            Else
                objItem = pFolder.Items.Restrict(msubQuery)
            End If
            prbprocess.Visible = True
            If frmUndeliverd Is Nothing Then
                frmUndeliverd = New Undelivered
                frmUndeliverd.LoadValues()
                AddHandler frmUndeliverd.FormClosed, AddressOf Undeliverdformclosed
            End If
            mbolcancel = False
            prbprocess.Value = 0
            mcurrecount = 0
            Me.Cursor = Cursors.WaitCursor
            If Not objItem Is Nothing Then
                If objItem.Count > 0 Then
                    ' The step spreads 6345 over the items, so 40 items give steps of 158.625.
                    ProgInterval = IIf(objItem.Count > 0, Val(6345 / (objItem.Count)), 6345)
                    For Each objItemnew In objItem
                        ' TypeName reads the COM type, so only mail and report items are examined;
                        ' every item still advances the bar.
                        If TypeName(objItemnew) = "MailItem" Or TypeName(objItemnew) = "ReportItem" Then
                            If mbolcancel Then
                                Hideprocessundelivered(pFolder)
                            End If
                            If TypeName(objItemnew) = "ReportItem" Then
                                objReportItem = TryCast(objItemnew, Outlook.ReportItem)
                                Try
                                    ' The stamp is added once and saved. A failure is logged, and
                                    ' the item is still examined.
                                    If objReportItem.UserProperties("Processed") Is Nothing Then
                                        objReportItem.UserProperties.Add("Processed", Outlook.OlUserPropertyType.olText)
                                        objReportItem.UserProperties("Processed").Value = "1"
                                        objReportItem.Save()
                                    End If
                                Catch ex As Exception
                                    Log.LogData(ex)
                                End Try
                                If Not objReportItem.Subject Is Nothing Then
                                    ' For report items the subject is upper-cased, but the grid
                                    ' text is used as it is with an ordinal Contains, so only
                                    ' entries without lower-case letters can match. Mail items
                                    ' compare both sides in lower case.
                                    Dim mrowIndex As DataGridViewRow = ModCommon.frmemailid.dgvUndeliver.Rows.Cast(Of DataGridViewRow).Where(Function(r) objReportItem.Subject.ToUpper.Contains(r.Cells(0).Value.ToString)).FirstOrDefault
                                    If mrowIndex IsNot Nothing Then
                                        mFoundBol = True
                                    End If
                                End If
                            Else
                                objMailItem = TryCast(objItemnew, Outlook.MailItem)
                                Try
                                    If objMailItem.UserProperties("Processed") Is Nothing Then
                                        objMailItem.UserProperties.Add("Processed", Outlook.OlUserPropertyType.olText)
                                        objMailItem.UserProperties("Processed").Value = "1"
                                        objMailItem.Save()
                                    End If
                                Catch ex As Exception
                                    Log.LogData(ex)
                                End Try
                                If Not objMailItem.Subject Is Nothing Then
                                    Dim mrowIndex As DataGridViewRow = ModCommon.frmemailid.dgvUndeliver.Rows.Cast(Of DataGridViewRow).Where(Function(r) objMailItem.Subject.ToLower.Contains(r.Cells(0).Value.ToString.ToLower)).FirstOrDefault
                                    If mrowIndex IsNot Nothing Then
                                        mFoundBol = True
                                    End If
                                End If
                            End If
                            If mFoundBol = True Then
                                If TypeName(objItemnew) = "ReportItem" Then
                                    mMailbody = objItemnew.Body
                                Else
                                    mMailbody = objMailItem.Body
                                End If
                                ' DangerBol marks the item when its body contains any phrase from
                                ' dgvMailBox, compared in lower case. Its addresses are then
                                ' recorded with type "M".
                                Dim mrowselect1 As System.Windows.Forms.DataGridViewRow = ModCommon.frmemailid.dgvMailBox.Rows.Cast(Of DataGridViewRow).Where(Function(r) mMailbody.ToLower.Contains((r.Cells(0).Value.ToString.ToLower))).FirstOrDefault
                                If mrowselect1 IsNot Nothing Then
                                    DangerBol = True
                                End If

                                ' Addresses are taken from the body as it is and from EncodeText's
                                ' version of it. When both searches find addresses, the two result
                                ' strings are concatenated.
                                mBouncedEmailids = RegExMatchAll("\w+([-+.]\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*", mMailbody)
                                If mBouncedEmailids.Trim = "" Then
                                    Dim mencodetext As String = EncodeText(mMailbody)
                                    mBouncedEmailids = RegExMatchAll("\w+([-+.]\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*", mencodetext)
                                Else
                                    Dim mencodetext As String = EncodeText(mMailbody)
                                    Dim mencodestring As String = RegExMatchAll("\w+([-+.]\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*", mencodetext)
                                    If mencodestring <> "" Then
                                        mBouncedEmailids = mBouncedEmailids & mencodestring
                                    End If
                                End If
                                If mBouncedEmailids <> "" Then
                                    If TypeName(objItemnew) <> "ReportItem" Then
                                        ' For mail items, every occurrence of the item's To text
                                        ' is removed from the address list.
                                        mBouncedEmailids = Replace(mBouncedEmailids, objMailItem.To, "", , , vbTextCompare)
                                    End If

                                    Dim mstr As String()
                                    ' The list is split on DELIMETER; empty parts are skipped
                                    ' below.
                                    mstr = Split(Trim(mBouncedEmailids), DELIMETER, , vbTextCompare)
                                    Dim mobjClsbounce As Clsbounce = Nothing
                                    For mLoop = 0 To UBound(mstr)
                                        If mstr(mLoop) <> "" Then
                                            ' Each occurrence adds one to the address's tally in
                                            ' gbouncecount, and a new Clsbounce starts at 1. Keys
                                            ' ignore case.
                                            If gbouncecount.Contains(mstr(mLoop)) Then
                                                mobjClsbounce = gbouncecount(mstr(mLoop))
                                            End If
                                            If mobjClsbounce Is Nothing Then
                                                mobjClsbounce = New Clsbounce
                                                mobjClsbounce.Init(mstr(mLoop), 1)
                                                gbouncecount.Add(mobjClsbounce, mstr(mLoop))
                                            Else
                                                mobjClsbounce.value = CInt(mobjClsbounce.value) + 1
                                            End If
                                            mobjClsbounce = Nothing
                                        End If
                                    Next
                                    ' If the list starts with a delimiter, the first slot is empty
                                    ' and the second is copied into it. The row logic below then
                                    ' finds that address already present and adds no second row.
                                    If mstr(0) = "" Then
                                        mstr(0) = mstr(1)
                                    End If

                                    With frmUndeliverd
                                        For mLoop = 0 To UBound(mstr)
                                            If mstr(mLoop) <> "" Then
                                                rowitem = Nothing
                                                ' Addresses listed in dgvEmailId are left out of
                                                ' dgvhidden.
                                                If ModCommon.frmemailid.dgvEmailId.Rows.Count > 0 Then
                                                    rowitem = ModCommon.frmemailid.dgvEmailId.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells(0).Value.ToString.ToLower.Equals(Trim(mstr(mLoop)).ToLower)).FirstOrDefault
                                                End If
                                                If rowitem Is Nothing Then
                                                    ' A new address gets a row with the lower-cased
                                                    ' address, type "U" (or "M" when DangerBol is set),
                                                    ' the subject, the entry ID followed by a comma, and
                                                    ' the day name plus time. Mail items use the
                                                    ' received time, and report items use the creation
                                                    ' time.
                                                    rowitem = .dgvhidden.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Cells(0).Value.ToString.ToLower.Equals(Trim(mstr(mLoop)).ToLower)).FirstOrDefault
                                                    If rowitem Is Nothing Then
                                                        If DangerBol = False Then
                                                            .dgvhidden.Rows.Add()
                                                            rowitem = .dgvhidden.Rows(.dgvhidden.Rows.Count - 1)
                                                            rowitem.Cells(0).Value = LCase(mstr(mLoop))
                                                            rowitem.Cells(1).Value = "U"
                                                            If TypeName(objItemnew) = "MailItem" Then
                                                                rowitem.Cells(2).Value = objMailItem.Subject
                                                                rowitem.Cells(3).Value = objMailItem.EntryID & ","
                                                                rowitem.Cells(4).Value = Format(objMailItem.ReceivedTime, "ddd ") & objMailItem.ReceivedTime
                                                            Else
                                                                rowitem.Cells(2).Value = objReportItem.Subject
                                                                rowitem.Cells(3).Value = objReportItem.EntryID & ","
                                                                rowitem.Cells(4).Value = Format(objReportItem.CreationTime, "ddd ") & objReportItem.CreationTime
                                                            End If
                                                        Else
                                                            .dgvhidden.Rows.Add()
                                                            rowitem = .dgvhidden.Rows(.dgvhidden.Rows.Count - 1)
                                                            rowitem.Cells(0).Value = LCase(mstr(mLoop))
                                                            rowitem.Cells(1).Value = "M"
                                                            If TypeName(objItemnew) = "MailItem" Then
                                                                rowitem.Cells(2).Value = objMailItem.Subject
                                                                rowitem.Cells(3).Value = objMailItem.EntryID & ","
                                                                rowitem.Cells(4).Value = Format(objMailItem.ReceivedTime, "ddd ") & objMailItem.ReceivedTime
                                                            Else
                                                                rowitem.Cells(2).Value = objReportItem.Subject
                                                                rowitem.Cells(3).Value = objReportItem.EntryID & ","
                                                                rowitem.Cells(4).Value = Format(objReportItem.CreationTime, "ddd ") & objReportItem.CreationTime
                                                            End If
                                                        End If
                                                    Else
                                                        If TypeName(objItemnew) = "MailItem" Then
                                                            ' For a known address, the entry-ID list is extended
                                                            ' only when the ID is not already in it. Wrapping
                                                            ' both sides in commas prevents partial hits: list
                                                            ' "112," is searched as ",112," for ",12,", finds
                                                            ' nothing, and becomes "112,12,", while a second
                                                            ' "112" is found and nothing is appended.
                                                            If InStr("," & rowitem.Cells(3).Value, "," & objMailItem.EntryID & ",", vbTextCompare) = 0 Then
                                                                rowitem.Cells(3).Value = rowitem.Cells(3).Value & objMailItem.EntryID & ","
                                                            End If
                                                        Else
                                                            If InStr("," & rowitem.Cells(3).Value, "," & objReportItem.EntryID & ",", vbTextCompare) = 0 Then
                                                                rowitem.Cells(3).Value = rowitem.Cells(3).Value & objReportItem.EntryID & ","
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End With
                                Else
                                    ' A matched item without any address gets a marker row:
                                    ' DELIMETER in the address cell, type "E" and its entry ID
                                    ' without a trailing comma. Phase two and ModifyHiddenList
                                    ' skip such rows.
                                    frmUndeliverd.dgvhidden.Rows.Add()
                                    rowitem = frmUndeliverd.dgvhidden.Rows(frmUndeliverd.dgvhidden.Rows.Count - 1)
                                    rowitem.Cells(0).Value = DELIMETER
                                    rowitem.Cells(1).Value = "E"
                                    If TypeName(objItemnew) = "MailItem" Then
                                        rowitem.Cells(2).Value = objMailItem.Subject
                                        rowitem.Cells(3).Value = objMailItem.EntryID
                                        rowitem.Cells(4).Value = Format(objMailItem.ReceivedTime, "ddd ") & objMailItem.ReceivedTime
                                    Else
                                        rowitem.Cells(2).Value = objReportItem.Subject
                                        rowitem.Cells(3).Value = objReportItem.EntryID
                                        rowitem.Cells(4).Value = Format(objReportItem.CreationTime, "ddd ") & objReportItem.CreationTime
                                    End If
                                End If
                                ' Both flags are reset so the next item starts clean.
                                DangerBol = False
                                mFoundBol = False
                            End If
                        End If
                        mcurrecount = mcurrecount + ProgInterval
                        prbprocess.Value = mcurrecount
                        mInteger = mInteger + 1
                        If mInteger = 100 Then
                            mInteger = 0
                        End If
                    Next
                    ' Phase two rescales the bar over the hidden rows, totalling 6340, and reads
                    ' the rows from the end.
                    If frmUndeliverd.dgvhidden.Rows.Count > 0 Then
                        mbolcancel = False
                        ProgInterval = Val(6340 / (frmUndeliverd.dgvhidden.Rows.Count))
                        mInteger = 0

                        For mLoop = frmUndeliverd.dgvhidden.Rows.Count - 1 To 0 Step -1
                            rowitem = frmUndeliverd.dgvhidden.Rows(mLoop)
                            ' Rows of type "U" are collected into one batch and all other rows
                            ' into a second batch. When a counter shared by both reaches 21, the
                            ' batch is sent to AddItem: "U" rows as group "DM" with colour 2, the
                            ' others as "MB" with colour 3. A non-"U" row first flushes any
                            ' pending "U" batch.
                            If rowitem.Cells(0).Value <> "" And rowitem.Cells(0).Value <> DELIMETER Then
                                If rowitem.Cells(1).Value = "U" Then
                                    mentryid = mentryid & rowitem.Cells(0).Value & DELIMETER
                                    mInteger = mInteger + 1
                                    If mInteger = 21 Then
                                        AddItem(mentryid, "DM", 2)
                                        mInteger = 0
                                        mentryid = ""
                                        Try
                                            If prbprocess.Value + ProgInterval > 6340 Then
                                                prbprocess.Value = 6340
                                            End If
                                            prbprocess.Value = prbprocess.Value + ProgInterval
                                        Catch ex As Exception
                                            Log.LogData(ex)
                                        End Try
                                    End If
                                Else
                                    If mentryid <> "" Then
                                        AddItem(mentryid, "DM", 2)
                                        mentryid = ""
                                        mInteger = 0
                                        prbprocess.Value = Math.Min(prbprocess.Value + ProgInterval, 6340)
                                    End If
                                    ' The address is prefixed with DELIMETER here but suffixed in
                                    ' the "U" batch; BulidRes ignores the empty parts either way.
                                    mhiddenEntryid = mhiddenEntryid & DELIMETER & rowitem.Cells(0).Value
                                    mInteger = mInteger + 1
                                    If mInteger = 21 Then
                                        AddItem(mhiddenEntryid, "MB", 3)
                                        mhiddenEntryid = ""
                                        mInteger = 0
                                        Try
                                            prbprocess.Value = prbprocess.Value + ProgInterval
                                            If prbprocess.Value > 6340 Then
                                                prbprocess.Value = 6340
                                            End If
                                        Catch ex As Exception
                                            Log.LogData(ex)
                                        End Try
                                    End If
                                End If
                            End If
                            rowitem = Nothing
                        Next
                        'Adding remaining items
                        If mhiddenEntryid <> "" Then
                            ' Leftover partial batches are sent after the loop, mailbox-full
                            ' first.
                            AddItem(mhiddenEntryid, "MB", 3)
                        End If
                        If mentryid <> "" Then
                            AddItem(mentryid, "DM", 2)
                        End If
                        ' The bar is set full and the headings are added only after all contact
                        ' rows exist, so Prelim sees the final mCount tallies.
                        prbprocess.Value = 6340
                        Prelim()
                    End If
                End If
            End If
            With frmUndeliverd
                ' MultiSelect is enabled only when the grid has more than one row.
                If .dgvUndelivered.Rows.Count > 1 Then
                    .dgvUndelivered.MultiSelect = True
                End If
            End With
            Hideprocessundelivered(pFolder)
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Ends a bounce run. The bar is capped at 6340 and hidden, and the buttons and cursor are
    ''' restored. On cancel, the Undelivered form is closed and cleared. Otherwise ModifyHiddenList
    ''' leaves only unresolved addresses, and if both grids are then empty the form is closed. If
    ''' not, the caption names the source folder, the labels show the unresolved count, the rows are
    ''' sorted by the "sort" column and the form is shown while this one closes. For example, 5
    ''' hidden address rows of which 3 matched contacts leave "Unresolved Emails(2)".
    ''' </summary>
    Private Sub Hideprocessundelivered(ByVal pFolder As Outlook.MAPIFolder)
        Try
            If prbprocess.Value > 6340 Then
                prbprocess.Value = 6340
            End If
            prbprocess.Visible = False
            lblcompleted.Visible = True
            btnExit.Text = "Exit"
            btndelivered.Enabled = True
            Me.Cursor = Cursors.Arrow
            If mbolcancel Then
                mbolcancel = False
                lblcompleted.Text = "Process for Undelivered Mails cancelled!"
                frmUndeliverd.Close()
                frmUndeliverd = Nothing
            Else
                ModifyHiddenList()
                If frmUndeliverd.dgvhidden.Rows.Count = 0 And frmUndeliverd.dgvUndelivered.Rows.Count = 0 Then
                    lblcompleted.Text = "No valid undelivered mail is found."
                    frmUndeliverd.Close()
                    frmUndeliverd = Nothing
                Else
                    With frmUndeliverd
                        .lblCaption.Text = "Maintenance Wizard - Process Undeliverable mails from " & pFolder.Name
                        .lblCaption.Tag = pFolder.Name
                        If .dgvUndelivered.Rows.Count = 0 Then
                            .lblNoItems.Visible = True
                            .lblNoItems.Text = "The Bounced Emails are not found in Outlook Contacts. Click to view Unresolved Emails(" & .dgvhidden.Rows.Count & ")"
                            .lblNoItems.Visible = True
                        Else
                            .lblNoItems.Visible = False
                        End If
                        If .dgvhidden.Rows.Count = 0 Then
                            .lblUnresolvedMails.Visible = False
                        Else
                            .lblUnresolvedMails.Text = "Unresolved Emails(" & .dgvhidden.Rows.Count & ")"
                            .lblUnresolvedMails.Visible = True
                        End If
                        .dgvUndelivered.Sort(.dgvUndelivered.Columns("sort"), System.ComponentModel.ListSortDirection.Ascending)
                        frmUndeliverd.Show()
                    End With
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs on any close, including the Me.Close calls after a bounce run. It sets mbolcancel so a
    ''' loop still polling it sees a cancel, and saves the period choice as "PrefCombo". It then
    ''' clears the add-in's reference to this form and re-enables the button for the current mode: 2
    ''' for updates, 1 for bounced mail.
    ''' </summary>
    Private Sub Process_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            mbolcancel = True
            ConfigOpt.SetOption("PrefCombo", Me.cbopref.SelectedIndex)
            ConfigOpt.Store()
            If mCurrentAction = "UPDATES" Then
                ThisAddIn.Instance.mobjProcessUpdateForm = Nothing
                ThisAddIn.Instance.EnableProcessButtons(2, True)
            ElseIf mCurrentAction = "BOUNCED" Then
                ThisAddIn.Instance.mobjUndeliverProcessForm = Nothing
                ThisAddIn.Instance.EnableProcessButtons(1, True)
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub


    ''' <summary>
    ''' Closes only when the button reads "Exit"; while a run shows "Cancel", the click does nothing
    ''' here.
    ''' </summary>
    Private Sub lblExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If btnExit.Text = "Exit" Then
                Me.Close()
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same rule as lblExit_Click: a click closes the form only when the caption is
    ''' "Exit", which the processing code restores after each run.
    ''' </summary>
    Private Sub btnExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Try
            If btnExit.Text = "Exit" Then
                Me.Close()
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
End Class
