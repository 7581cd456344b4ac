' Sets up and drives part of the Contacts form. contactsload configures the grids and the three
' HTML browser panes once, then hands off to LoadFrameFirst. BuildMailBody assembles a mail body
' from the header pane (or a default), mContent, the optional footer and a fixed trailer.
' ReplaceFields then swaps the [[...]] placeholders for one Outlook contact's values, and
' FilePreview writes the result to disk and shows it in the preview pane. Row selection in
' dgvContacts lives in column 1 as 0/1 values, kept in step with the ckBox header box. Option
' Compare Text makes = and <> string comparisons and InStr/Replace defaults case-insensitive here.
Option Compare Text

Imports InteropOutlook = Microsoft.Office.Interop.Outlook
Imports System.Security
Imports System.Net.Sockets
Partial Public Class Contacts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per form instance. The cload flag makes later calls return at once, and it is set
    ''' before any setup, so a failure part-way is logged and the setup is not run again.
    ''' </summary>
    Public Sub contactsload()
        Try
            If Me.cload Then Exit Sub
            Me.cload = True

            ' The four DcS columns are built first and only added to dgvSwiped further down. DcS1
            ' is a narrow, headerless column drawn with the unchecked-box image.
            Me.DcS1 = New TextAndImageColumn()
            Me.DcS1.Image = My.Resources.uncheckbox
            Me.DcS1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DcS1.ReadOnly = True
            Me.DcS1.Visible = True
            Me.DcS1.HeaderText = ""
            Me.DcS1.Width = 30


            Me.DcS2 = New TextAndImageColumn()
            Me.DcS2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Me.DcS2.Image = My.Resources.cc2
            Me.DcS2.ReadOnly = True
            Me.DcS2.Visible = True
            Me.DcS2.HeaderText = "New Email IDs"
            Me.DcS2.Width = 350


            DcS3 = New TextAndImageColumn()
            DcS3.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DcS3.ReadOnly = True
            DcS3.Visible = True
            DcS3.HeaderText = "Name"
            DcS3.Width = 200


            ' DcS4 is hidden and exists only as the key that dgvSwiped is sorted on.
            DcS4 = New TextAndImageColumn()
            DcS4.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DcS4.HeaderText = "sort"
            DcS4.ReadOnly = True
            DcS4.Visible = False
            DcS4.Width = 50


            Me.dgvSwiped.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvSwiped.ShowCellToolTips = False
            Me.dgvSwiped.AllowUserToDeleteRows = False
            Me.dgvSwiped.AllowUserToResizeRows = False
            MouseWheelRedirector.Attach(Me.dgvSwiped)
            Me.dgvSwiped.AllowUserToAddRows = False
            Me.dgvSwiped.ReadOnly = True
            Me.dgvSwiped.ColumnHeadersVisible = True
            ' Each Insert at index 0 pushes earlier columns right. Inserting DcS4, DcS3, DcS2,
            ' DcS1 in that order gives the display order DcS1, DcS2, DcS3, DcS4 at indexes 0 to 3.
            ' The Sort below relies on index 3 being the hidden DcS4 column.
            Me.dgvSwiped.Columns.Insert(0, Me.DcS4)
            Me.dgvSwiped.Columns.Insert(0, Me.DcS3)
            Me.dgvSwiped.Columns.Insert(0, Me.DcS2)
            Me.dgvSwiped.Columns.Insert(0, Me.DcS1)
            Me.dgvSwiped.Sort(Me.dgvSwiped.Columns(3), System.ComponentModel.ListSortDirection.Ascending)
            Me.dgvSwiped.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            Dim strReceive As [Byte]() = New [Byte](1024) {}
            Dim h As System.Net.IPHostEntry
            h = System.Net.Dns.Resolve(System.Net.Dns.GetHostName())
            Dim myIP As System.Net.IPAddress
            myIP = h.AddressList(0)

            ' dgvContacts gets the same read-only, full-row behaviour, but no columns are added to
            ' it here.
            Me.dgvContacts.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvContacts.ShowCellToolTips = False
            Me.dgvContacts.AllowUserToDeleteRows = False
            Me.dgvContacts.AllowUserToResizeRows = False
            MouseWheelRedirector.Attach(Me.dgvContacts)
            Me.dgvContacts.AllowUserToAddRows = False
            Me.dgvContacts.ReadOnly = True
            Me.dgvContacts.ColumnHeadersVisible = True

            Me.dgvLeft.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvLeft.CellBorderStyle = DataGridViewCellBorderStyle.None
            Me.dgvLeft.ShowCellToolTips = False
            Me.dgvLeft.AllowUserToDeleteRows = False
            Me.dgvLeft.AllowUserToResizeRows = False
            MouseWheelRedirector.Attach(Me.dgvLeft)
            Me.dgvLeft.AllowUserToAddRows = False
            Me.dgvLeft.ReadOnly = True
            Me.dgvLeft.RowHeadersVisible = False

            Dc1 = New TextAndImageColumn()
            Dc1.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc1.ReadOnly = True
            Dc1.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill

            ' dgvLeft and dgvRight each get a single fill-width column at index 0 and are sorted
            ' ascending on it. Their cells are drawn by the CellPainting handlers below.
            Me.dgvLeft.Columns.Insert(0, Me.Dc1)
            Me.dgvLeft.Sort(Me.dgvLeft.Columns(0), System.ComponentModel.ListSortDirection.Ascending)

            Me.dgvRight.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            Me.dgvRight.CellBorderStyle = DataGridViewCellBorderStyle.None
            Me.dgvRight.ShowCellToolTips = False
            Me.dgvRight.AllowUserToDeleteRows = False
            Me.dgvRight.AllowUserToResizeRows = False
            MouseWheelRedirector.Attach(Me.dgvRight)
            Me.dgvRight.AllowUserToAddRows = False
            Me.dgvRight.ReadOnly = True
            Me.dgvRight.RowHeadersVisible = False

            Dc2 = New TextAndImageColumn()
            Dc2.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            Dc2.ReadOnly = True
            Dc2.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            Me.dgvRight.Columns.Insert(0, Me.Dc2)
            Me.dgvRight.Sort(Me.dgvRight.Columns(0), System.ComponentModel.ListSortDirection.Ascending)

            ' Each pane needs a Document before its DomDocument is read, which InitializeBrowser
            ' supplies. TryCast leaves the _html field as Nothing if the DOM is not an
            ' IHTMLDocument2.
            InitializeBrowser(Me.WebPreview)
            Me._htmlPreview = TryCast(Me.WebPreview.Document.DomDocument, mshtml.IHTMLDocument2)

            InitializeBrowser(Me.webFooter)
            ' Only the footer pane is put into edit mode; the preview and header panes are left as
            ' they are.
            Me.webFooter.Document.ExecCommand("EditMode", False, Nothing)
            Me._htmlFooter = TryCast(Me.webFooter.Document.DomDocument, mshtml.IHTMLDocument2)

            InitializeBrowser(Me.WebHeader)
            Me._htmlHeader = TryCast(Me.WebHeader.Document.DomDocument, mshtml.IHTMLDocument2)

            ' Created empty here. ReplaceFields looks contacts up in it by entry id.
            Me.precontacts = New SafeDictionary(Of String, Microsoft.Office.Interop.Outlook.ContactItem)

            ' Called last, after every grid and browser pane above is configured.
            LoadFrameFirst()
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Flips every row's column-1 value against the header box: when ckBox is checked all rows
    ''' become 0, otherwise all become 1. ckBox then ends as the opposite of its start, except with
    ''' zero rows, where y stays False. Setting ckBox.Checked may raise ckBoxcheckedchanged when
    ''' that handler is attached; it rewrites column 1 from the new state, which gives the same
    ''' values.
    ''' </summary>
    Private Sub SelDeselAll()
        Try
            MbolTouch = True
            Dim y As Boolean = False
            For iii As Integer = 0 To dgvContacts.RowCount - 1
                If ckBox.Checked = True Then
                    dgvContacts.Item(1, iii).Value = 0
                Else
                    dgvContacts.Item(1, iii).Value = 1
                    y = True
                End If
            Next
            ckBox.Checked = y
            dgvContacts.EndEdit()
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' When ckBox is checked, every row is cleared. Otherwise only rows whose last column holds "1"
    ''' are ticked, and other rows keep their value. With at least one row and an unchecked box, y
    ''' becomes True and the box ends checked.
    ''' </summary>
    Private Sub SelDeselUpdate()
        Try
            MbolTouch = True
            Dim y As Boolean = False
            For iii As Integer = 0 To dgvContacts.RowCount - 1
                If ckBox.Checked = True Then
                    dgvContacts.Item(1, iii).Value = 0
                Else
                    If dgvContacts.Item(dgvContacts.ColumnCount - 1, iii).Value = "1" Then
                        dgvContacts.Item(1, iii).Value = 1

                    End If

                    y = True
                End If
            Next
            ' The header box follows without its handler, which would tick every row.
            RemoveHandler ckBox.CheckedChanged, AddressOf ckBoxcheckedchanged
            ckBox.Checked = y
            AddHandler ckBox.CheckedChanged, AddressOf ckBoxcheckedchanged
            dgvContacts.EndEdit()
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the header box state to every row: 1 when checked, 0 when not. EndEdit then commits
    ''' the written values to the grid.
    ''' </summary>
    Private Sub ckBoxcheckedchanged(sender As Object, e As EventArgs)
        Try
            MbolTouch = True
            For iii As Integer = 0 To dgvContacts.RowCount - 1
                If ckBox.Checked = True Then
                    dgvContacts.Item(1, iii).Value = 1
                Else
                    dgvContacts.Item(1, iii).Value = 0
                End If
            Next
            dgvContacts.EndEdit()
        Catch ex As Exception
            LogData(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Poll waits up to 1000 microseconds (1 ms) for readability. A socket that is readable yet has
    ''' 0 bytes available has been closed by the peer, so that case, like Connected being False,
    ''' gives False.
    ''' </summary>
    Private Function IsSocketConnected(s As Socket) As Boolean
        Return Not ((s.Poll(1000, SelectMode.SelectRead) AndAlso (s.Available = 0)) OrElse Not s.Connected)
    End Function
    ''' <summary>
    ''' Both connection flags are cleared first. For a live socket it sends the SMTP QUIT command
    ''' and records "221" in mReturnResponse without reading a reply, then shuts the socket down. In
    ''' both branches wns is closed, and any exception is only logged.
    ''' </summary>
    Private Sub DisConnect()
        Try
            mbolConnected = False
            mbolFailed = False
            If IsSocketConnected(wns) Then
                Dim sndData As Byte() = System.Text.Encoding.ASCII.GetBytes("QUIT" & vbCrLf)
                Dim intSend As Integer = wns.Send(sndData)
                mReturnResponse = "221"
                wns.Shutdown(SocketShutdown.Both)
                wns.Close()
            Else
                wns.Close()
            End If
        Catch ex As Exception
            LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Only a pane whose Document is Nothing is filled. The HTML from GetBrowserDocumentText is
    ''' given both to DocumentText and to Document.Write.
    ''' </summary>
    Private Sub InitializeBrowser(webb As WebBrowser)
        Try
            Dim strInit As String = webb.Name
            If webb.Document Is Nothing Then
                Dim strBrowser As String = GetBrowserDocumentText()
                webb.DocumentText = strBrowser
                webb.Document.Write(strBrowser)
            End If
        Catch ex As Exception
            LogData(ex)
        End Try

    End Sub
    ''' <summary>
    ''' The edit-form HTML stored in mContent is what BuildMailBody places between the header and
    ''' the footer.
    ''' </summary>
    Public Sub modifyUpdaterForm()
        Me.mContent = FillEditForm()
        Me.TabSend.Tag = "1"
    End Sub
#Region "Paint Group"
    ''' <summary>
    ''' Draws the cell's value 10 px from the left and 2 px from the top in 9 pt Segoe UI, white on
    ''' a selected cell and black otherwise.
    ''' </summary>
    Private Sub RenderRightCellText(e As DataGridViewCellPaintingEventArgs, dgv As DataGridView)
        Try
            Dim strBkgCell As String = e.FormattedValue.ToString()

            ' Length of string
            Dim cellLen As Integer = strBkgCell.Length

            ' Location in which to draw string
            Dim drawCellPoint = New Point(e.CellBounds.X + 10, e.CellBounds.Y + 2)
            ' Font
            Dim drawCellFont = New System.Drawing.Font("Segoe UI", 9, _
             FontStyle.Regular)
            Dim szRightClick As Size = TextRenderer.MeasureText(dgv(e.ColumnIndex, e.RowIndex).Value, drawCellFont)
            Dim ifBkgCellSel As Boolean = dgv(e.ColumnIndex, e.RowIndex).Selected

            If (ifBkgCellSel) Then
                TextRenderer.DrawText(e.Graphics, dgv(e.ColumnIndex, e.RowIndex).Value.ToString(), drawCellFont, drawCellPoint, Color.White)
            Else
                TextRenderer.DrawText(e.Graphics, dgv(e.ColumnIndex, e.RowIndex).Value.ToString(), drawCellFont, drawCellPoint, Color.Black)
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same drawing as RenderRightCellText but with the shared cellRegularFont. A cell whose Value
    ''' is Nothing throws in ToString; the throw is logged and leaves only the background parts
    ''' painted.
    ''' </summary>
    Private Sub RenderLeftCellText(e As DataGridViewCellPaintingEventArgs, dgv As DataGridView)
        Try
            Dim strBkgCell As String = e.FormattedValue.ToString()

            ' Length of string
            Dim cellLen As Integer = strBkgCell.Length

            ' Location in which to draw string
            Dim drawCellPoint = New Point(e.CellBounds.X + 10, e.CellBounds.Y + 2)
            ' Font
            Dim drawCellFont = cellRegularFont
            Dim szRightClick As Size = TextRenderer.MeasureText(dgv(e.ColumnIndex, e.RowIndex).Value, drawCellFont)
            Dim ifBkgCellSel As Boolean = dgv(e.ColumnIndex, e.RowIndex).Selected

            If (ifBkgCellSel) Then
                TextRenderer.DrawText(e.Graphics, dgv(e.ColumnIndex, e.RowIndex).Value.ToString(), drawCellFont, drawCellPoint, Color.White)
            Else
                TextRenderer.DrawText(e.Graphics, dgv(e.ColumnIndex, e.RowIndex).Value.ToString(), drawCellFont, drawCellPoint, Color.Black)
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Paints every part except the content foreground, so the grid's own text is never drawn, then
    ''' draws the text itself. Handled = True stops the grid from painting the cell again over it.
    ''' </summary>
    Private Sub dgvLeft_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvLeft.CellPainting
        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.ContentBackground _
        Or DataGridViewPaintParts.ErrorIcon Or DataGridViewPaintParts.Focus Or DataGridViewPaintParts.SelectionBackground)
        RenderLeftCellText(e, dgvLeft)
        e.Handled = True

    End Sub

    ''' <summary>
    ''' dgvRight uses the same left-cell renderer, so both side grids look alike.
    ''' </summary>
    Private Sub dgvRight_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs) Handles dgvRight.CellPainting
        e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border Or DataGridViewPaintParts.ContentBackground _
        Or DataGridViewPaintParts.ErrorIcon Or DataGridViewPaintParts.Focus Or DataGridViewPaintParts.SelectionBackground)

        RenderLeftCellText(e, dgvRight)
        e.Handled = True
    End Sub
#End Region

    ''' <summary>
    ''' Builds the HTML in a fixed order: head with two CSS classes, optional FORM opening tag,
    ''' header body or mHeaderDefault, mContent, optional footer, optional trailer, then the closing
    ''' tags. [[...]] placeholders are left in place for ReplaceFields. If any step throws, it logs
    ''' and returns Nothing.
    ''' </summary>
    Private Function BuildMailBody() As String
        Dim strHtml As String

        Dim mbol3 As Boolean

        Try

            strHtml = "<html>" & vbCrLf & _
                      "<head>" & vbCrLf & _
                      "<style>.txtstyle {BORDER-RIGHT: 2px inset; BORDER-TOP: 2px inset; BORDER-LEFT: 2px inset; BORDER-BOTTOM: 2px inset;BACKGROUND-COLOR: white;textAlign: left;font-family:Tahoma;font-size:11;Vertical-align:top}" & _
                      " .fldstyle {font-family:Tahoma;font-size:11;Vertical-align:top}</style>" & vbCrLf & _
                      "</head>" & vbCrLf & _
                      "<body><br>"


            ' When chkUpType is checked, the whole body is wrapped in a FORM whose action is a
            ' mailto to gSMTP.FromEmail with gSubject as the subject.
            If chkUpType.Checked Then
                strHtml = strHtml & "<FORM ACTION=""mailto:" & gSMTP.FromEmail & "?Subject=" & gSubject & "&body=Please update my Contact information to your Contacts"" METHOD=POST>"
            End If

            strHtml = strHtml & vbCrLf
            ' IsCode decides whether the header pane has text or an image. Without either,
            ' mHeaderDefault is used instead.
            If IsCode(WebHeader) Then
                strHtml = strHtml & TrimHtml(WebHeader.Document.Body.InnerHtml)
            Else
                strHtml = strHtml & mHeaderDefault
            End If

            strHtml = strHtml & mContent & vbCrLf

            ' The footer needs both MbolFooter and visible content; there is no default footer.
            If Me.MbolFooter Then
                If IsCode(webFooter) Then
                    strHtml = strHtml & TrimHtml(webFooter.Document.Body.InnerHtml)
                End If
            End If

            ' gBOLTRL appends a fixed trailer paragraph after the footer.
            If gBOLTRL Then
                If Me.MbolFooter And mbol3 Then
                    strHtml = strHtml & "<hr size = 1 NOSHADE>"
                End If
                strHtml = strHtml & "<font face='Verdana' style='Font-Size:11 px' >ContactsClinic - Keep your Microsoft Outlook Contacts Organized, Clean and Up-to-date. <br>Update your MS Outlook Contacts Automatically in 3 easy steps! <br>" & _
                                    "Free Trial Version: <a href=http://www.vendor.example/contactsclinic target=_blank>http://www.vendor.example/contactsclinic</a></font>"
            End If
            strHtml = strHtml & vbCrLf


            ' Repeats the chkUpType test from the opening tag, so the FORM tags stay paired.
            If chkUpType.Checked Then
                strHtml = strHtml & "</Form>"
            End If
            strHtml = strHtml & "</body>" & vbCrLf & _
                      "</html>"
            Return strHtml

        Catch ex As Exception
            LogData(ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns True when the pane's body has any inner text, or when its HTML contains "&lt;IMG" in
    ''' any case. A hidden browser is made visible while its body is read and hidden again
    ''' afterwards. A Nothing body or an exception gives False.
    ''' </summary>
    Private Function IsCode(webb As WebBrowser) As Boolean
        Dim strDivText As String = ""
        Dim strDivHtml As String = ""
        Dim bolCode As Boolean = False
        Try
            Dim mVisible As Boolean = webb.Visible
            If mVisible = False Then
                webb.Visible = True
            End If
            If webb.Document.Body IsNot Nothing Then
                strDivText = webb.Document.Body.InnerText
                strDivHtml = webb.Document.Body.InnerHtml
            End If
            If strDivText <> "" Then
                bolCode = True
            End If
            'Images
            If InStr(UCase(strDivHtml), "<IMG", CompareMethod.Text) > 0 Then
                bolCode = True
            End If
            If mVisible = False Then
                webb.Visible = False
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
        Return bolCode
    End Function

    ''' <summary>
    ''' Returns what lies between the first &lt;BODY&gt; and the first &lt;/BODY&gt;, matched
    ''' case-insensitively. The input comes back unchanged when there is no bare &lt;BODY&gt; tag,
    ''' no closing tag, or nothing between them. InStr and Mid are 1-based and 6 is the length of
    ''' "&lt;BODY&gt;": for "&lt;body&gt;Hi&lt;/body&gt;", lngBodyPos1 = 1 and lngBodyPos2 = 9, so
    ''' the length is 9 - 1 - 6 = 2 and Mid from 7 gives "Hi".
    ''' </summary>
    Private Function TrimHtml(pStrHtml As String) As String
        Dim mstrout As String = ""
        Dim lngBodyPos1 As Long
        Dim lngBodyPos2 As Long
        Try
            mstrout = pStrHtml
            lngBodyPos1 = InStr(UCase(mstrout), "<BODY>", CompareMethod.Text)
            If lngBodyPos1 > 0 Then
                lngBodyPos2 = InStr(UCase(mstrout), "</BODY>", CompareMethod.Text)
                If lngBodyPos2 - lngBodyPos1 - 6 > 0 Then
                    mstrout = Mid(pStrHtml, lngBodyPos1 + 6, lngBodyPos2 - lngBodyPos1 - 6)
                Else
                    Return mstrout
                End If
            End If
            Return (mstrout)
        Catch ex As Exception
            LogData(ex)
            Log.LogData(pStrHtml)
        End Try
        Return (mstrout)
    End Function
    ''' <summary>
    ''' FillFromLsv fills cboEntryId in the same order as cboTo, so cboTo's selected index picks
    ''' that contact's entry id. With nothing selected the index is -1, Items throws, and the error
    ''' is only logged.
    ''' </summary>
    Private Sub LoadMailBody()

        Try
            FilePreview(ReplaceFields(BuildMailBody, Me.cboEntryId.GetItemText(Me.cboEntryId.Items(Me.cboTo.SelectedIndex))))
            Me.WebPreview.Focus()
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Counts rows whose column-1 value equals 1 into the field selcount, which FillFromLsv then
    ''' uses as the progress maximum. Column 1 must hold DataGridViewCheckBoxCell cells; otherwise
    ''' the cast throws and False is returned after logging.
    ''' </summary>
    Private Function AnyLsvCheck() As Boolean
        Dim iii As Integer
        selcount = 0
        Try
            Dim chState As DataGridViewCheckBoxCell

            For iii = 0 To Me.dgvContacts.Rows.Count - 1
                chState = CType(Me.dgvContacts.Rows(iii).Cells(1), DataGridViewCheckBoxCell)
                If chState.Value = 1 Then
                    selcount = selcount + 1
                End If
            Next
            If selcount > 0 Then
                Return True
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Rebuilds cboTo and cboEntryId from the ticked rows. Each ticked row adds "Folder\column 2"
    ''' to cboTo and column 1's Tag to cboEntryId at the same index. AnyLsvCheck must run first,
    ''' because the progress bar's Value may not pass Maximum (selcount). The grid needs a column
    ''' named "Folder".
    ''' </summary>
    Private Sub FillFromLsv()
        Try
            Me.StrContacts = ""
            Me.ContactCount = 0
            Me.cboTo.Items.Clear()
            Me.cboEntryId.Items.Clear()
            Me.Cursor = Cursors.WaitCursor

            Dim selRow As DataGridViewRow
            Dim selIndex As Integer
            Dim colIndex As Integer = Me.dgvContacts.Columns("Folder").Index
            Me.PrgConProcess.Maximum = selcount
            Me.PrgConProcess.Value = 0
            Me.PrgConProcess.Refresh()
            Me.PrgConProcess.Visible = True
            For selIndex = 0 To Me.dgvContacts.RowCount - 1
                If Me.dgvContacts.Item(1, selIndex).Value = "1" Then
                    Me.ContactCount = Me.ContactCount + 1
                    Me.cboTo.Items.Add(Me.dgvContacts.Item(colIndex, selIndex).Value & "\" & Me.dgvContacts.Item(2, selIndex).Value)
                    Me.cboEntryId.Items.Add(Me.dgvContacts.Item(1, selIndex).Tag)
                    Me.PrgConProcess.Value = Me.PrgConProcess.Value + 1
                End If

            Next
            ' The count becomes the text used by both labels below. lblSelected falls back to
            ' lblSelected2's text when StrFolders is empty.
            Me.StrContacts = Me.ContactCount
            If Me.StrFolders <> "" Then
                Me.lblSelected.Text = Me.StrFolders
            Else
                Me.lblSelected.Text = Me.lblSelected2.Text
            End If
            Me.lblTotalcontacts.Text = Me.StrContacts & " Contact(s) selected."
            Me.lblcontactss.Text = Me.StrContacts & " Contact(s)."
            Me.Cursor = Cursors.Arrow
            selRow = Nothing
        Catch ex As Exception
            ' The cursor is restored on failure too, so it never stays as the wait cursor.
            Me.Cursor = Cursors.Arrow
            LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the HTML to mailpreview.html under FILE_PATH. If the file then exists, the preview
    ''' body is cleared and the file's text is written into the preview document, so the pane shows
    ''' what is on disk.
    ''' </summary>
    Private Sub FilePreview(ByVal Assignstr As String)
        Try
            WriteFileData(FILE_PATH & "\mailpreview.html", Assignstr)
            If System.IO.File.Exists(FILE_PATH & "\mailpreview.html") Then
                Me.WebPreview.Document.Body.InnerHtml = ""
                Me.WebPreview.Document.Write(System.IO.File.ReadAllText(FILE_PATH & "\mailpreview.html"))
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns Nothing when no contact is found for pId, and also on an exception. Each
    ''' ProcessReplacing call feeds its output to the next. Index n picks the n-th name in gFields,
    ''' so gFields must list names in the order of these 30 pairings, 0 = FirstName through 29 =
    ''' OtherFaxNumber. bolPlain chooses raw values over &amp;nbsp;-prefixed ones.
    ''' </summary>
    Private Function ReplaceFields(pBody As String, pId As String, Optional bolPlain As Boolean = False) As String
        Dim sCategories As IEnumerable(Of InteropOutlook.ContactItem) = Nothing
        Dim contactre As Microsoft.Office.Interop.Outlook.ContactItem = Nothing
        Dim output As Object = ""
        Try
            Me.precontacts.TryGetValue(pId, contactre)
            If contactre Is Nothing Then Exit Function

            Dim mbody As String = pBody
            With contactre
                mbody = ProcessReplacing(mbody, 0, .FirstName, bolPlain)
                mbody = ProcessReplacing(mbody, 1, .MiddleName, bolPlain)
                mbody = ProcessReplacing(mbody, 2, .LastName, bolPlain)
                mbody = ProcessReplacing(mbody, 3, .CompanyName, bolPlain)
                mbody = ProcessReplacing(mbody, 4, .BusinessAddressStreet, bolPlain)
                mbody = ProcessReplacing(mbody, 5, .BusinessAddressCity, bolPlain)
                mbody = ProcessReplacing(mbody, 6, .BusinessAddressPostalCode, bolPlain)
                mbody = ProcessReplacing(mbody, 7, .BusinessAddressState, bolPlain)
                mbody = ProcessReplacing(mbody, 8, .BusinessAddressCountry, bolPlain)
                mbody = ProcessReplacing(mbody, 9, .BusinessTelephoneNumber, bolPlain)
                mbody = ProcessReplacing(mbody, 10, .BusinessFaxNumber, bolPlain)
                Dim strEid As String = ""
                strEid = .Email1Address
                mbody = ProcessReplacing(mbody, 11, strEid, bolPlain)
                strEid = ""
                strEid = .Email2Address
                mbody = ProcessReplacing(mbody, 12, strEid, bolPlain)
                mbody = ProcessReplacing(mbody, 13, .MobileTelephoneNumber, bolPlain)
                mbody = ProcessReplacing(mbody, 14, .WebPage, bolPlain)
                mbody = ProcessReplacing(mbody, 15, .HomeAddressStreet, bolPlain)
                mbody = ProcessReplacing(mbody, 16, .HomeAddressCity, bolPlain)
                mbody = ProcessReplacing(mbody, 17, .HomeAddressState, bolPlain)
                mbody = ProcessReplacing(mbody, 18, .HomeAddressPostalCode, bolPlain)
                mbody = ProcessReplacing(mbody, 19, .HomeAddressCountry, bolPlain)
                mbody = ProcessReplacing(mbody, 20, .HomeTelephoneNumber, bolPlain)
                mbody = ProcessReplacing(mbody, 21, .HomeFaxNumber, bolPlain)
                mbody = ProcessReplacing(mbody, 22, .JobTitle, bolPlain)
                mbody = ProcessReplacing(mbody, 23, .OtherAddressStreet, bolPlain)
                mbody = ProcessReplacing(mbody, 24, .OtherAddressCity, bolPlain)
                mbody = ProcessReplacing(mbody, 25, .OtherAddressPostalCode, bolPlain)
                mbody = ProcessReplacing(mbody, 26, .OtherAddressState, bolPlain)
                mbody = ProcessReplacing(mbody, 27, .OtherAddressCountry, bolPlain)
                mbody = ProcessReplacing(mbody, 28, .OtherTelephoneNumber, bolPlain)
                mbody = ProcessReplacing(mbody, 29, .OtherFaxNumber, bolPlain)
                ' Entry-ID is replaced as is, without the &nbsp; prefix, and case-insensitively,
                ' at every occurrence.
                mbody = Replace(mbody, "[[Entry-ID]]", .EntryID, 1, -1, CompareMethod.Text)

            End With

            Return mbody


        Catch ex As Exception
            LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Replaces every [[name]] occurrence case-insensitively, where name is element pIndex of
    ''' gFields split on DELIMETER. A Nothing value is treated as "". In HTML mode a value gets a
    ''' leading &amp;nbsp;, so "Ann" becomes "&amp;nbsp;Ann". A pIndex past the last element throws,
    ''' and Nothing is returned after logging.
    ''' </summary>
    Private Function ProcessReplacing(pSourceData As String, pIndex As Integer, pstrValue As String, bolPlain As Boolean) As String
        Try
            If pstrValue Is Nothing Then
                pstrValue = ""
            End If

            Dim strField As String = Split(gFields, DELIMETER)(pIndex)

            If bolPlain Then
                Return Replace(pSourceData, "[[" & strField & "]]", pstrValue, 1, -1, CompareMethod.Text)
            Else
                ' An empty value becomes a single "&nbsp;", so the placeholder's spot never
                ' renders as empty text.
                Return Replace(pSourceData, "[[" & strField & "]]", CStr(IIf(pstrValue = "", "&nbsp;", ("&nbsp;" & pstrValue))), 1, -1, CompareMethod.Text)
            End If
        Catch ex As Exception
            LogData(ex)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Walks pOlmap's subfolders depth-first, adding a node for each one that has subfolders or
    ''' holds contacts. The node goes under the existing tree node whose Name is the parent folder's
    ''' EntryID. When no node matches, the new node is not attached, and its own subfolders then
    ''' find no parent either.
    ''' </summary>
    Private Sub LoadOutlookSubFoldersAll(pOlmap As InteropOutlook.MAPIFolder)
        Try
            Dim folder As InteropOutlook.MAPIFolder
            For Each folder In pOlmap.Folders
                If folder.Folders.Count > 0 Or folder.DefaultItemType = InteropOutlook.OlItemType.olContactItem Then
                    Dim trnodes() = Me.trvFolders.Nodes.Find(pOlmap.EntryID, True)
                    ' Names containing "cache" or "}", or listed in ModCommon.InvalidFolders, are
                    ' skipped together with their whole subtree.
                    If folder.Name.ToLower.Contains("cache") = False AndAlso ModCommon.InvalidFolders.Contains(folder.Name.ToLower) = False AndAlso folder.Name.ToLower.Contains("}") = False Then
                        Dim tn1 As New TreeNode(folder.Name)
                        ' Name and ImageKey are the folder's EntryID, which lets the recursive
                        ' calls find this node with Nodes.Find.
                        tn1.ImageKey = folder.EntryID
                        tn1.Name = folder.EntryID
                        tn1.Expand()
                        tn1.ExpandAll()
                        If trnodes.Length > 0 Then
                            trnodes(0).Nodes.Add(tn1)
                            ' A parent node that gains a child is recoloured to RGB(0, 51, 153).
                            trnodes(0).ForeColor = Color.FromArgb(0, 51, 153)

                        End If
                        If folder.DefaultItemType = InteropOutlook.OlItemType.olContactItem Then
                            ' Tag holds the number of items that Outlook's Restrict filter matches
                            ' with a non-empty Email1Address or Email2Address. Folders that don't
                            ' hold contacts get 0.
                            tn1.Tag = folder.Items.Restrict("[Email1Address] > '' OR [Email2Address] > ''").Count
                        Else
                            tn1.Tag = 0
                        End If
                        tn1 = Nothing
                        If folder.Folders.Count > 0 Then
                            LoadOutlookSubFoldersAll(folder)
                        End If
                    End If
                End If
            Next

        Catch ex As Exception
            LogData(ex)
        End Try
    End Sub

End Class
