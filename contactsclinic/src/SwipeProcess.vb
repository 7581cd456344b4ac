' Collects e-mail addresses either from Outlook mail items (the current folder or the selection)
' or from a text body handed in by the browser, drops addresses that are filtered, already known
' or already listed, and lists the rest in the shared Contacts form's dgvSwiped grid. Each
' constructor sets the mode in tmrDelay.Tag and starts the timer, and the first tick runs the
' scan. In Outlook mode the path is ProcessSwipeFolder, then AddItemSwipeFolder for each
' candidate, then ShowSwipeResult. In browser mode it is SwipeProcessFromIE with IsFilterOut.
' mCounter, mcancel, ProgInterval and the module-level frmcontacts are shared across these steps.
' Option Compare Text makes the plain = and InStr comparisons in this file case-insensitive.
Option Compare Text
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Public Class SwipeProcess
    ''' <summary>
    ''' Molitems holds the collection given to InitiateSettings, which is Outlook items or a
    ''' selection. ProgInterval is the progress step per item on a 0 to 4275 scale.
    ''' </summary>
    Private Molitems As Object, ProgInterval, prgInterval As Double
    ''' <summary>
    ''' Set by the Next/Cancel label or by FormClosed. The scan loops test it after DoEvents, so a
    ''' cancel takes effect at the next item.
    ''' </summary>
    Private mcancel As Boolean

    ''' <summary>
    ''' Four slots, indices 0 to 3, hold the counts for From, To, CC and mail content.
    ''' AddItemSwipeFolder adds to them, and PreLimSetup and the tick handler sum them.
    ''' </summary>
    Private mCounter(3) As Integer
    Private mCount, mItems As Integer
    Private mFolder, ConFolderIds As String
    Private mailbol As Boolean
    Private DefConFolder As String
    Private mOwnmails As String
    Private mSwipeFilters As String
    Public mSwipedURL As String
    Public mSwipedBody As String
    Private Mbolsplash As Boolean
    ''' <summary>
    ''' True only when the constructor had to create a new Outlook application. FormClosing reads it
    ''' before calling Quit.
    ''' </summary>
    Private mStartedOutlook As Boolean

    ''' <summary>
    ''' Browser-mode constructor. It keeps the text to scan and runs the trial checks before the
    ''' first timer tick.
    ''' </summary>
    Public Sub New(pSwipedBody As String)

        Dim LWSDate, LWETDAte As String
        Dim LBOLTRL As Boolean
        Dim curPath As String = Environment.CurrentDirectory
        Try
            ' This call is required by the designer.
            InitializeComponent()
            Text = "Swipe Mails - ContactsClinic"
            mSwipedBody = pSwipedBody
            ' All of the setup below, including starting the timer, runs only while FILE_PATH is
            ' still Nothing. Otherwise the form opens with no scan started.
            If ModCommon.FILE_PATH Is Nothing Then
                ModCommon.SetContactsClinicFolderPath()
                ConfigOpt.Initialize(IO.Path.Combine(ModCommon.FILE_PATH, "ContactsClinic.cfg"))
                ModCommon.SwipeCount = ConfigOpt.GetOption("A", "0")
                ' Tag "1" marks browser mode. The Tick handler, ShowSwipeResult and
                ' FormClosing all branch on it. The scan starts when the 2000 ms timer first
                ' ticks.
                InitiateFromIE()
                tmrDelay.Tag = "1"
                ModCommon.GBOLFROMIE = True
                tmrDelay.Start()

                ' With no add-in instance, the code attaches to a running Outlook through COM when
                ' an OUTLOOK process exists, and otherwise starts a new one and records that it
                ' did.
                If ThisAddIn.Instance Is Nothing Then
                    If System.Diagnostics.Process.GetProcessesByName("OUTLOOK").Count > 0 Then
                        ModCommon.olApp = DirectCast(Marshal.GetActiveObject("Outlook.Application"), Microsoft.Office.Interop.Outlook.Application)
                    End If

                    If ModCommon.olApp Is Nothing Then
                        ModCommon.olApp = New Microsoft.Office.Interop.Outlook.Application
                        mStartedOutlook = True
                    End If
                    ModCommon.olNs = ModCommon.olApp.GetNamespace("MAPI")
                End If

                ' The two trial values are read encoded from the config. An empty first value
                ' counts as a first run below.
                LWSDate = ConfigOpt.GetOption("Fawoms", "")
                If LWSDate = "" And LBOLTRL = True Then ModCommon.GBOLEXPIRED = True : Exit Sub

                LBOLTRL = False
                LWETDAte = ConfigOpt.GetOption("Lawoms", "")
                If LWETDAte = "" And LBOLTRL = True Then ModCommon.GBOLEXPIRED = True : Exit Sub

                ' When the first value equals this fixed marker, the trial flag is cleared, the
                ' user name is taken from the second value with "^" removed, and the constructor
                ' returns before any date checks.
                If LWSDate = "00Z00101" Then ModCommon.GBOLTRL = False : ModCommon.GUSER = Replace(LWETDAte, "^", "") : ModCommon.GBOLEXPIRED = False : Exit Sub

                ModCommon.GBOLTRL = True
                ' First run: both values are stored as the encoded current time and the splash
                ' flag is set. Both local dates then become now, which gives a full 30 days.
                If LWSDate = "" Then
                    Mbolsplash = True
                    ConfigOpt.SetOption("Fawoms", ModCommon.Encode(Now()))
                    ConfigOpt.SetOption("Lawoms", ModCommon.Encode(Now()))
                    ConfigOpt.Store()
                    LWSDate = Now()
                    LWETDAte = Now()
                Else
                    LWSDate = ModCommon.Decode(LWSDate)
                    ' The session is marked expired when the last-seen value is missing, is
                    ' earlier than the first date, or lies in the future.
                    If LWETDAte = "" Then ModCommon.GBOLEXPIRED = True Else LWETDAte = ModCommon.Decode(LWETDAte)
                    If ModCommon.GBOLEXPIRED = False Then
                        If CDate(LWETDAte) < CDate(LWSDate) Then ModCommon.GBOLEXPIRED = True
                        If CDate(LWETDAte) > Now() Then ModCommon.GBOLEXPIRED = True
                    End If
                End If
                If ModCommon.GBOLEXPIRED = False Then
                    ConfigOpt.SetOption("Lawoms", ModCommon.Encode(Now()))
                    ' Days left is 30 days past the first date, counted from today. Example: a
                    ' first date 10 days ago gives 20; one 31 days ago gives -1, which expires.
                    ModCommon.GINTDAYS = DateDiff("d", Now(), CDate(LWSDate).AddDays(30))
                    If Val(ModCommon.GINTDAYS) <= 0 Then ModCommon.GBOLEXPIRED = True
                End If
            End If

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Outlook-mode constructor. selected chooses between the explorer's selection and every item
    ''' of the current folder; either way the folder name labels the form.
    ''' </summary>
    Public Sub New(selected As Boolean)
        Dim allItems As New Microsoft.VisualBasic.Collection
        Dim oItem As Microsoft.Office.Interop.Outlook.MailItem

        Try
            ' This call is required by the designer.
            InitializeComponent()

            If selected = False Then
                Text = "Swipe Folder - ContactsClinic"
                InitiateSettings(OlExp.CurrentFolder.Name, OlExp.CurrentFolder.Items.Count, OlExp.CurrentFolder.Items, OlExp.CurrentFolder.Name)
            Else
                Text = "Swipe Mails - ContactsClinic"
                InitiateSettings(OlExp.CurrentFolder.Name, OlExp.Selection.Count, OlExp.Selection, OlExp.CurrentFolder.Name)
            End If


            ' An empty Tag marks Outlook mode. The tick then runs ProcessSwipeFolder through
            ' BeginInvoke, and ShowSwipeResult closes the form instead of hiding it.
            tmrDelay.Tag = ""
            tmrDelay.Start()

        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Maps Outlook recipient types, 1 for To and 2 for CC, to the codes that AddItemSwipeFolder
    ''' counts. Any other value leaves the result Nothing, so that row gets no type and no counter
    ''' changes.
    ''' </summary>
    Private Function ResolveType(pId As Integer) As String

        Try
            Select Case pId
                Case 1
                    ResolveType = "BTS"
                Case 2
                    ResolveType = "CCS"
            End Select

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Adds one bold header row per non-empty category. The header keys AF, BT, CC and DM sort just
    ''' before the item codes AFS, BTS, CCS and DMS, so the ascending sort puts each header above
    ''' its group.
    ''' </summary>
    Private Sub PreLimSetup()
        Try
            If mCounter(0) > 0 Then AddBoldItem("From Field", "AF", mCounter(0))
            If mCounter(1) > 0 Then AddBoldItem("To Field", "BT", mCounter(1))

            If mCounter(2) > 0 Then AddBoldItem("CC Field", "CC", mCounter(2))
            If mCounter(3) > 0 Then AddBoldItem("Mail Content", "DM", mCounter(3))

            ' The total is the sum of all four slots; for example, 2 + 3 + 0 + 1 shows 6.
            frmcontacts.lblSwipedCount.Text = mCounter(0) + mCounter(1) + mCounter(2) + mCounter(3)

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Appends a header row whose caption includes the count, such as "From Field(2)", then sorts
    ''' again on column 3 so the row moves into place.
    ''' </summary>
    Private Sub AddBoldItem(pItem As String, pSort As String, pCount As String)

        Try
            frmcontacts.dgvSwiped.Rows.Add()
            With frmcontacts.dgvSwiped.Rows(frmcontacts.dgvSwiped.Rows.Count - 1)
                .Cells(1).Value = pItem & "(" & pCount & ")"
                .Cells(3).Value = pSort
                .Cells(0).Value = "1"

                .DefaultCellStyle.ForeColor = Color.Blue
                .DefaultCellStyle.Font = New Font("Tahoma", 8.25, FontStyle.Bold)
            End With
            frmcontacts.dgvSwiped.Sort(frmcontacts.dgvSwiped.Columns(3), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try

    End Sub

    Private Function IsValidEmail(ByVal email As String) As Boolean
        Try
            If (email.Contains(".png@") OrElse email.Contains(".jpg@")) OrElse email.Contains(".gif@") Then ' Error of HTML or image file
                Return False
            End If
            If email.Split("-").Count > 4 Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub ProcessSwipeFolder()
        Try
            ' The Contacts form is shared at module level and is created on demand. FormClosed
            ' sets it back to Nothing.
            If frmcontacts Is Nothing Then
                frmcontacts = New Contacts
                frmcontacts.contactsload()
            End If

            Me.Cursor = Cursors.WaitCursor
            frmcontacts.dgvSwiped.Rows.Clear()

            ModCommon.SetCaptionString("Processing...")

            ' Tag "1" is set while the grid is being filled. ShowSwipeResult clears it before the
            ' Contacts form is shown.
            frmcontacts.dgvSwiped.Tag = "1"
            Dim iItem As Object
            Dim olItem As Object
            Dim strContent As String
            Dim strEmailAdress As String
            Dim SelectedEmail() As String

            Dim k As Integer
            Dim l As Double = 0

            ' Items that are not mail items are skipped without advancing mCount or the progress
            ' bar.
            For Each iItem In Molitems
                ' Pumping messages keeps the form painted and lets a click on lblnext set mcancel
                ' during the loop.
                Application.DoEvents()
                If mcancel Then Exit For

                If TypeName(iItem) = "MailItem" Then
                    olItem = iItem
                    ' SenderName is tried first, but AddItemSwipeFolder ignores it unless it
                    ' contains "@".
                    AddItemSwipeFolder(olItem.SenderName, olItem.SenderName, "AFS")
                    lblstatus.Text = "Sender : " & olItem.SenderName
                    lblprocess.Text = "Processing " & mCount & " of " & mItems
                    ' Reading the sender has its own Try, so a failure there is only logged, and
                    ' the recipients and the body are still scanned.
                    Try
                        If olItem.sender IsNot Nothing Then
                            If olItem.Sender.Address IsNot Nothing Then
                                strEmailAdress = olItem.Sender.Address
                                If strEmailAdress <> "" Then
                                    AddItemSwipeFolder(strEmailAdress, olItem.Sender.Name, "AFS")
                                End If
                            End If
                        End If
                    Catch ex As System.Exception
                        Log.LogData(ex)
                    End Try

                    If olItem.Recipients.Count > 0 Then
                        For k = 1 To olItem.Recipients.Count
                            AddItemSwipeFolder(olItem.Recipients.Item(k).Address, olItem.Recipients.Item(k).Name, ResolveType(olItem.Recipients.Item(k).Type))
                        Next
                    End If
                    ' The body, HTML when present, is matched for addresses. When nothing is
                    ' found, the text from EncodeText is searched again. Matches come back joined
                    ' by DELIMETER.
                    strContent = Checkmailbody(olItem)
                    strEmailAdress = ModCommon.RegExMatchAll("\w+([-+.]\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*", strContent)
                    If strEmailAdress.Trim = "" Then
                        Dim encode As String = ModCommon.EncodeText(strContent)
                        strEmailAdress = RegExMatchAll("\w+([-+.]\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*", encode)
                    End If

                    If strEmailAdress <> "" Then
                        SelectedEmail = Split(strEmailAdress, DELIMETER)
                        For k = 0 To UBound(SelectedEmail)
                            If Trim(SelectedEmail(k)) <> "" Then
                                If IsValidEmail(SelectedEmail(k)) = True Then
                                    AddItemSwipeFolder(SelectedEmail(k), "", "DMS")
                                End If
                            End If

                        Next
                    End If

                    ' mCount starts at 1 from InitiateSettings, so the label already reads "1 of
                    ' N" for the first mail item.
                    mCount = mCount + 1
                    l = l + ProgInterval
                    ' 4275 is the full bar. With 3 items each step is 1425, and the clamp guards
                    ' against rounding past the top.
                    If l > 4275 Then l = 4275
                    prbprog.Value = l
                End If

            Next

            ShowSwipeResult()

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Finishes a folder scan in one of three ways: closing on cancel, showing "No Email is found!"
    ''' with an Exit label, or showing the grid with its category headers.
    ''' </summary>
    Private Sub ShowSwipeResult()
        Try
            If prbprog.Value > 4275 Then prbprog.Value = 4275

            If mcancel = True Then
                If frmcontacts IsNot Nothing Then frmcontacts.Close()
                Me.Close()
            Else
                ' An empty grid means every candidate was filtered. The form stays open so Escape
                ' or the Exit label closes it.
                If frmcontacts.dgvSwiped.Rows.Count = 0 Then
                    frmcontacts.Close()
                    prbprog.Visible = False
                    lblprocess.Visible = True
                    lblprocess.Text = "No Email is found!"
                    lblstatus.Text = ""
                    lblnext.Text = "Exit"
                Else
                    frmcontacts.LoadSwipeFrame()
                    prbprog.Value = 4275
                    frmcontacts.lbltop.Text = "List of New Email IDs Swiped from the folder " & mFolder & "."
                    PreLimSetup()

                    If frmcontacts.dgvSwiped.Rows.Count > 0 Then frmcontacts.lblnext1.Tag = ""
                    frmcontacts.dgvSwiped.Tag = ""
                    frmcontacts.Show()
                    ' In browser mode the form is hidden and kept in frmswipemail rather than
                    ' closed. Closing would run FormClosed, which clears frmcontacts, and
                    ' FormClosing, which may quit Outlook.
                    If tmrDelay.Tag = "1" Then
                        Me.Hide()
                        frmswipemail = Me
                    Else
                        Me.Close()
                    End If
                End If

            End If
            Me.Cursor = Cursors.Arrow

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in this order: blank, no "@", already in the grid, Filtermail, present in the
    ''' EmailId list, and known via CheckKnown. Only an address that passes all of them is added and
    ''' counted under pThirdItem.
    ''' </summary>
    Private Sub AddItemSwipeFolder(pItem As String, pSubItem As String, pThirdItem As String)
        Try
            If Trim(pItem) <> "" Then
                If InStr(1, pItem, "@") > 0 Then

                    If frmcontacts.dgvSwiped.Rows.Count > 0 Then
                        ' Equals is an ordinal, case-sensitive test, so an address differing only
                        ' in case from a listed one gets past this duplicate check.
                        Dim row As DataGridViewRow = frmcontacts.dgvSwiped.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Cells(1).Value.ToString().Equals(pItem)).FirstOrDefault()
                        If row IsNot Nothing Then Exit Sub
                    End If
                    If frmemailid Is Nothing Then
                        frmemailid = New Emailid
                        frmemailid.EmailLoad()
                    End If
                    If frmemailid.Filtermail(pItem) Then Exit Sub
                    ' The EmailId grid's first column is compared with the upper-cased address.
                    Dim drow As DataGridViewRow = frmemailid.dgvEmailId.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Cells(0).Value.ToString().Equals(UCase(pItem))).FirstOrDefault()
                    If drow Is Nothing Then
                        If CheckKnown(pItem) = False Then
                            frmcontacts.dgvSwiped.Rows.Add()
                            With frmcontacts.dgvSwiped.Rows(frmcontacts.dgvSwiped.Rows.Count - 1)
                                .Cells(0).Value = "1"
                                .Cells(1).Value = pItem
                                ' Under Option Compare Text, a display name equal to the address
                                ' apart from case is blanked.
                                If pItem = pSubItem Then pSubItem = ""
                                .Cells(2).Value = pSubItem
                                .Cells(3).Value = pThirdItem
                                .DefaultCellStyle.ForeColor = Color.Blue
                            End With
                            ' Sorting after each add keeps rows grouped by their type code.
                            frmcontacts.dgvSwiped.Sort(frmcontacts.dgvSwiped.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
                            Select Case pThirdItem
                                Case "AFS"
                                    mCounter(0) = mCounter(0) + 1
                                Case "BTS"
                                    mCounter(1) = mCounter(1) + 1
                                Case "CCS"
                                    mCounter(2) = mCounter(2) + 1
                                Case "DMS"
                                    mCounter(3) = mCounter(3) + 1
                            End Select

                        End If
                    End If

                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Prefers HTMLBody and falls back to Body when the HTML is empty. IIf evaluates both
    ''' arguments, so both properties are read. On an exception the result is Nothing.
    ''' </summary>
    Private Function Checkmailbody(pObj As Object) As String

        Try
            Checkmailbody = IIf(pObj.HTMLBody = "", pObj.Body, pObj.HTMLBody)

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Function


    Private Function CheckKnown(pEmailAddr As String) As Boolean
        Try
            If InStr(1, vbCrLf & GSTRCONTS, vbCrLf & Trim(pEmailAddr) & vbCrLf, 1) > 0 Then
                CheckKnown = True
            Else
                CheckKnown = False
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' True only for the four header captions that PreLimSetup uses, ignoring case under Option
    ''' Compare Text.
    ''' </summary>
    Private Function checkHeader(pHeader As String) As Boolean
        Try
            If pHeader = "From Field" Or pHeader = "To Field" Or pHeader = "CC Field" Or pHeader = "Mail Content" Then
                checkHeader = True
            Else
                checkHeader = False
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Resets the per-scan state before the timer fires. The progress step is 4275 divided by the
    ''' item count; for example, 50 items gives 85.5 per mail item.
    ''' </summary>
    Public Sub InitiateSettings(pName As String, pCount As String, pItems As Object, pFolder As String)
        Try
            mCounter(0) = 0
            mCounter(1) = 0
            mCounter(2) = 0
            mCounter(3) = 0

            mCount = 1

            mItems = Val(pCount)
            Molitems = pItems
            mFolder = pFolder
            prbprog.Visible = True
            lblstatus.Text = "Initializing..."
            lblprocess.Text = ""
            lblfolder.Text = pName
            Me.Cursor = Cursors.WaitCursor
            prbprog.Value = 0
            ProgInterval = 4275 / Val(pCount)
            mcancel = False
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Escape closes the form only once the label reads "Exit", meaning after an empty result.
    ''' During a scan it does nothing.
    ''' </summary>
    Private Sub SwipeProcess_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try

            If e.KeyCode = Keys.Escape Then
                If lblnext.Text = "Exit" Then Me.Close()
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing the shared Contacts reference lets the next scan create a fresh one, and setting
    ''' mcancel stops a loop that is still pumping messages.
    ''' </summary>
    Private Sub SwipeProcess_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        frmcontacts = Nothing
        mcancel = True
    End Sub

    ''' <summary>
    ''' The same label is Cancel while scanning and Exit afterwards. Cancel only sets the flag, and
    ''' the running loop does the closing.
    ''' </summary>
    Private Sub lblnext_Click(sender As Object, e As EventArgs) Handles lblnext.Click
        Try
            If lblnext.Text = "Exit" Then
                Me.Close()
                If GBOLFROMIE = True Then
                    Me.Close()
                End If
            Else
                mcancel = True
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub tmrDelay_Tick(sender As Object, e As EventArgs) Handles tmrDelay.Tick
        Try
            ' Stopping first makes the timer fire once per form, also while the scan pumps messages.
            tmrDelay.Stop()
            If tmrDelay.Tag = "1" Then
                SwipeProcessFromIE()

            Else
                ' BeginInvoke lets this handler return before the long scan runs.
                Me.BeginInvoke(New MethodInvoker(Sub()
                                                     ProcessSwipeFolder()
                                                     ' The status caption is replaced with the total only
                                                     ' while it still shows a "Processing" or "Selected"
                                                     ' message.
                                                     If InStr(1, OlClinicStatus.Caption, "Processing") > 0 Or InStr(1, OlClinicStatus.Caption, "Selected") > 0 Then ModCommon.SetCaptionString("Swiped Email IDs : " & (mCounter(0) + mCounter(1) + mCounter(2) + mCounter(3)))
                                                 End Sub))
            End If

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Browser-mode scan. It splits the matches from mSwipedBody, filters each through IsFilterOut,
    ''' fills the grid with a three-character type key, then shows, hides or reports "No Email is
    ''' found!".
    ''' </summary>
    Function SwipeProcessFromIE()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim sItems() As String
            Dim strItems As String
            Dim i As Integer

            ' The filter lists and known-address caches must be loaded before IsFilterOut reads
            ' them.
            Call LoadAllSettings()
            If frmcontacts Is Nothing Then
                frmcontacts = New Contacts
                frmcontacts.contactsload()

            End If

            frmcontacts.dgvSwiped.Rows.Clear()

            Me.Cursor = Cursors.WaitCursor

            If mSwipedBody <> "" Then
                strItems = ModCommon.RegExMatchAll("\w+([-+.]\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*", mSwipedBody)

                If strItems <> "" Then
                    sItems = Split(strItems, DELIMETER)

                    frmcontacts.dgvSwiped.Tag = "1"

                    Dim l As Double = 0
                    Dim cnt As Integer
                    ' The step uses UBound. With 5 elements UBound is 4, each step is 1068.75, and
                    ' the loop runs i = 0 to 3, so four steps reach 4275. The "of" count in the
                    ' label uses the same UBound.
                    GetIntervalIE(UBound(sItems))

                    For i = 0 To UBound(sItems) - 1
                        Application.DoEvents()

                        If sItems(i) <> "" Then
                            If mcancel Then Exit For
                            lblstatus.Text = sItems(i)

                            lblprocess.Text = "Processing " & (i + 1) & " of " & UBound(sItems)

                            If Trim(sItems(i)) <> "" Then
                                If IsFilterOut(sItems(i)) = False Then
                                    frmcontacts.dgvSwiped.Rows.Add()
                                    With frmcontacts.dgvSwiped.Rows(frmcontacts.dgvSwiped.Rows.Count - 1)
                                        .Cells(0).Value = "1"
                                        .Cells(1).Value = sItems(i)
                                        ' The type column takes the address's first three
                                        ' characters, so here the sort groups rows alphabetically
                                        ' rather than by field.
                                        .Cells(3).Value = Strings.Left(sItems(i), 3)
                                        .DefaultCellStyle.ForeColor = Color.Blue
                                    End With
                                End If
                            End If
                        End If
                        l = l + ProgInterval
                        prbprog.Value = l
                        If prbprog.Value > 4275 Then prbprog.Value = 4275
                        cnt += 1
                        If cnt = 100 Then cnt = 0
                    Next
                End If
            End If
            frmcontacts.lblSwipedCount.Text = frmcontacts.dgvSwiped.Rows.Count
            If frmcontacts.dgvSwiped.Rows.Count > 0 Then frmcontacts.lblnext1.Tag = ""
            If prbprog.Value > 4275 Then prbprog.Value = 4275
            If mcancel = True Then
                If frmcontacts IsNot Nothing Then frmcontacts.Close()
                Me.Close()

            Else
                If frmcontacts.dgvSwiped.Rows.Count > 0 Then
                    frmcontacts.LoadSwipeFrame()
                    frmcontacts.lbltop.Text = "List of New Email IDs Swiped from the URL : "
                    frmcontacts.lblURL.Visible = True
                    frmcontacts.lblURL.Text = mSwipedURL
                    ' The address column is widened to a fixed width because this mode has no
                    ' header rows.
                    frmcontacts.dgvSwiped.Columns(1).Width = 4100 + 200
                    frmcontacts.dgvSwiped.Rows(0).Selected = True
                    frmcontacts.dgvSwiped.Tag = ""
                    frmcontacts.Show()
                    If tmrDelay.Tag = "1" Then
                        Me.Hide()
                        frmswipemail = Me
                    Else
                        Me.Close()
                    End If
                Else
                    lblprocess.Text = ""
                    lblstatus.Text = ""
                    lblnext.Text = "Exit"
                    prbprog.Visible = False
                    lblprocess.Visible = True
                    lblprocess.Top = 70
                    lblprocess.Text = "No Email is found!"
                    ' The count label's Tag is set to "1" before the Contacts form is closed on an
                    ' empty result.
                    frmcontacts.lblSwipedCount.Tag = "1"
                    frmcontacts.Close()
                End If
            End If
            Me.Cursor = Cursors.Arrow
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' Per their use in IsFilterOut, sm003 holds the user's own addresses and sm006 holds the swipe
    ''' filters, both as vbCrLf-separated text.
    ''' </summary>
    Private Sub LoadAllSettings()
        Try
            mOwnmails = GetFileData(FILE_PATH & "\sm003.dat")
            mSwipeFilters = GetFileData(FILE_PATH & "\sm006.dat")
            LoadCacheForIE()

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds GSTRCONTS from two cache files joined end to end. CheckKnown and IsFilterOut search
    ''' it as vbCrLf-separated entries.
    ''' </summary>
    Private Sub LoadCacheForIE()

        Try
            ' For IE
            Dim strContents As String
            strContents = ModCommon.LoadCacheIE(ModCommon.FILE_PATH + "\" + "SM009.dat")
            GSTRCONTS = strContents
            ' For IE Error Emails
            strContents = ModCommon.LoadCacheIE(ModCommon.FILE_PATH + "\" + "sm012.dat")
            GSTRIECONTS = strContents
            GSTRCONTS &= GSTRIECONTS
            ' For IE
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True to drop an address that has no "@", is already in the grid, contains any filter
    ''' entry, equals one of the user's own addresses, or is a whole entry in GSTRCONTS. Otherwise
    ''' it returns the default False, which is also the result after an exception.
    ''' </summary>
    Private Function IsFilterOut(pEmail As String) As Boolean
        Try
            Dim dr As DataGridViewRow
            If InStr(pEmail, "@") = 0 Then
                IsFilterOut = True
                Exit Function
            End If
            dr = frmcontacts.dgvSwiped.Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Cells(1).Value.ToString().Equals(pEmail)).FirstOrDefault()

            If dr IsNot Nothing Then
                IsFilterOut = True
                Exit Function
            End If

            Dim myArr() As String
            Dim intIndex As Long

            ' Check the "Do not Swipe", "Others" column E-mails
            myArr = Split(mSwipeFilters, vbCrLf)
            For intIndex = 0 To UBound(myArr)
                If myArr(intIndex) <> "" And InStr(1, UCase(pEmail), UCase(myArr(intIndex))) > 0 Then ' Email Address filter
                    IsFilterOut = True
                End If
            Next

            myArr = Split(mOwnmails, vbCrLf)
            For intIndex = 0 To UBound(myArr)
                ' Own addresses must match the whole address, ignoring case.
                If myArr(intIndex) <> "" And UCase(pEmail) = UCase(myArr(intIndex)) Then ' Own Extension Email Check
                    IsFilterOut = True
                    Exit Function
                End If
            Next

            If InStr(1, vbCrLf & GSTRCONTS, vbCrLf & Trim(pEmail) & vbCrLf, 1) > 0 Then ' Already Exists
                IsFilterOut = True
                Exit Function
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' Switches the labels to URL mode, showing the URL caption in place of the folder name, and
    ''' resets the progress bar and the cancel flag.
    ''' </summary>
    Function InitiateFromIE()

        Try
            prbprog.Visible = True
            lblstatus.Text = "Initializing..."
            lblprocess.Text = ""

            lblProcessCaption.Text = "Processing URL:"
            lblfolder.Visible = False
            lblurl.Visible = True
            lblurl.Text = mSwipedURL

            prbprog.Value = 0
            mcancel = False

        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Sets the browser-mode progress step. The count passed in is UBound of the split matches.
    ''' </summary>
    Private Function GetIntervalIE(pCount As Long)
        Try
            ProgInterval = 4275 / Val(pCount)
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Closing runs after FormClosed has not yet fired. In Outlook mode Tag is empty, so Outlook is
    ''' never quit from here.
    ''' </summary>
    Private Sub SwipeProcess_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If tmrDelay.Tag = "1" Then
                ' In browser mode, Quit is called only on an Outlook instance this form started.
                If olApp IsNot Nothing AndAlso mStartedOutlook Then olApp.Quit()
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
End Class
