' Runs the header and footer HTML editors of the Contacts form, each a WebBrowser paired with a
' source textbox, panels and a formatting toolbar. The lblVieww link and tab clicks switch between
' the rendered editor and the raw HTML; PreviewSignature moves markup between the two, sending
' edited source through Sourcehtml.html under the common path before writing it back into a
' browser. Toolbar handlers run editing commands or page scripts on the header or footer browser,
' and most return early while toolbuttonsdisable is set. Open and save remember the chosen file
' under the HeaderFile or FooterFile option, and file writes hold LogMutex.mutexFile between
' WaitOne and ReleaseMutex. Option Compare Text makes the = string tests here case-insensitive.
Option Compare Text
Imports System.Threading
Imports System.IO
Partial Public Class Contacts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Modes 0 and 1 copy the header or footer body markup into txtsource or txtsource1 and ignore
    ''' strHtml. Modes 2 and 3 go the other way: strHtml is written to Sourcehtml.html, read back
    ''' and written into a browser. Mode 2 picks the browser from TabHead.SelectedIndex, while mode
    ''' 3 always targets the footer. Any exception, including one from the mutex or a missing
    ''' document, is logged and not rethrown.
    ''' </summary>
    Private Sub PreviewSignature(pMode As Integer, strHtml As String)
        Try
            If pMode = 0 Then
                txtsource.Text = WebHeader.Document.Body.OuterHtml
            ElseIf pMode = 1 Then
                txtsource1.Text = webFooter.Document.Body.OuterHtml
            ElseIf pMode = 2 Then
                Dim strSigPath As String = GetCommonPath()
                Dim stream As FileStream
                Dim writer As StreamWriter = Nothing
                Dim sigFile = Path.Combine(strSigPath, "ContactsClinic", "Sourcehtml.html")
                Try
                    ' The mutex is shared with any other code that waits on LogMutex.mutexFile, so
                    ' this write is serialized with theirs; the Finally releases it even when the
                    ' write or reload throws.
                    mutexFile = LogMutex.mutexFile
                    mutexFile.WaitOne()
                    ' FileMode.Create truncates an existing file, so the file holds only this
                    ' call's HTML.
                    stream = New FileStream(sigFile, FileMode.Create, FileAccess.Write)
                    writer = New StreamWriter(stream)
                    writer.BaseStream.Seek(0, SeekOrigin.End)
                    writer.WriteLine(strHtml)
                    ' The writer must be closed and flushed before File.ReadAllText reads the same
                    ' path, or the browser would get partial or empty text.
                    writer.Close()
                    If TabHead.SelectedIndex = 0 Then
                        ' The body is emptied before Document.Write so the reloaded source does
                        ' not sit beside the old content.
                        WebHeader.Document.Body.InnerHtml = ""
                        WebHeader.Document.Write(File.ReadAllText(sigFile))
                    Else
                        webFooter.Document.Body.InnerHtml = ""
                        webFooter.Document.Write(File.ReadAllText(sigFile))
                    End If
                Catch ex As Exception
                    ' Closing here releases the file handle when the failure came after the writer
                    ' was created.
                    If (writer IsNot Nothing) Then
                        writer.Close()
                    End If
                    Call LogData(ex)
                Finally
                    mutexFile.ReleaseMutex()
                End Try
            ElseIf pMode = 3 Then
                Dim strSigPath As String = GetCommonPath()
                Dim stream As FileStream
                Dim writer As StreamWriter = Nothing
                Dim sigFile = Path.Combine(strSigPath, "ContactsClinic", "Sourcehtml.html")
                Try
                    mutexFile = LogMutex.mutexFile
                    mutexFile.WaitOne()
                    stream = New FileStream(sigFile, FileMode.Create, FileAccess.Write)
                    writer = New StreamWriter(stream)
                    writer.BaseStream.Seek(0, SeekOrigin.End)
                    writer.WriteLine(strHtml)
                    writer.Close()
                    webFooter.Document.Body.InnerHtml = ""
                    webFooter.Document.Write(File.ReadAllText(sigFile))
                Catch ex As Exception
                    If (writer IsNot Nothing) Then
                        writer.Close()
                    End If
                    Call LogData(ex)
                Finally
                    mutexFile.ReleaseMutex()
                End Try
            End If
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the view of the selected tab. The Tag names the view now shown: "SRC" while the
    ''' source textbox is visible and "EDT" while the browser is. Each branch first moves the text
    ''' from the view being left into the other one, then swaps panels, the toolbar state and the
    ''' link caption.
    ''' </summary>
    Private Sub lblVieww_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblVieww.LinkClicked
        If lblVieww.Tag = "SRC" Then
            ' The source text is pushed back into its browser before the panels are hidden, so
            ' edits made in the textbox are not lost.
            If txtsource.Visible Then
                PreviewSignature(2, txtsource.Text)
            ElseIf txtsource1.Visible Then
                PreviewSignature(3, txtsource1.Text)
            End If
            pnlsource.Visible = False
            pnlfootersource.Visible = False
            EnableTb()
            If pnlsignature.Visible = False Then pnlsignature.Visible = True
            If pnlfootersignature.Visible = False Then pnlfootersignature.Visible = True

            ' TabIndex of the selected tab page, not SelectedIndex, picks which browser is shown
            ' and focused.
            If TabHead.SelectedTab.TabIndex = 0 Then
                webFooter.Visible = False
                If WebHeader.Visible = False Then WebHeader.Visible = True
                WebHeader.Focus()
            Else
                WebHeader.Visible = False
                If webFooter.Visible = False Then webFooter.Visible = True
                webFooter.Focus()
            End If
            lblVieww.Tag = "EDT"
            lblVieww.Text = "View Source"
            ToolTipContacts.SetToolTip(lblVieww, "Show Html Source")
        ElseIf lblVieww.Tag = "EDT" Then
            If WebHeader.Visible Then
                ' Captures the current browser markup into the matching textbox before the source
                ' panel appears, so the textbox shows the latest edits.
                PreviewSignature(0, WebHeader.Document.Body.OuterHtml)
            ElseIf webFooter.Visible Then
                PreviewSignature(1, webFooter.Document.Body.OuterHtml)
            End If
            DisableTb()
            If TabHead.SelectedTab.TabIndex = 0 Then
                pnlsignature.Visible = False
                If pnlsource.Visible = False Then pnlsource.Visible = True
                If txtsource.Visible = False Then txtsource.Visible = True
                ' SendToBack and BringToFront put the source panel above the editor panel when
                ' they share the same area.
                pnlsignature.SendToBack()
                pnlsource.BringToFront()
                txtsource.Focus()
            Else
                pnlfootersignature.Visible = False
                If pnlfootersource.Visible = False Then pnlfootersource.Visible = True
                If txtsource1.Visible = False Then txtsource1.Visible = True
                pnlfootersignature.SendToBack()
                pnlfootersource.BringToFront()
                txtsource1.Focus()
            End If
            lblVieww.Tag = "SRC"
            lblVieww.Text = "View Editor"
            ToolTipContacts.SetToolTip(lblVieww, "Show Html Editor")
        End If
    End Sub
    ''' <summary>
    ''' After a Yes answer, the header browser is reloaded from mHeaderDefault, txtsource is
    ''' refreshed from it and txtSubject gets gSubject; a No leaves everything unchanged.
    ''' </summary>
    Private Sub lblDefault_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblDefault.LinkClicked
        Try
            Dim iResponse As Int32 = MsgBox("Are you sure to use default Header & Subject?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "ContactsClinic")
            If iResponse = vbYes Then
                WebHeader.Document.Body.InnerHtml = ""
                AssignStrToWebBrowser(Me.WebHeader, mHeaderDefault, False)
                ' The header browser is briefly made visible to read its OuterHtml, and its
                ' earlier visibility is restored afterwards so the current view does not change.
                Dim pwebHeader As Boolean = WebHeader.Visible
                If pwebHeader = False Then WebHeader.Visible = True
                txtsource.Text = WebHeader.Document.Body.OuterHtml
                If pwebHeader = False Then WebHeader.Visible = False

                txtSubject.Text = gSubject
                TabSend.Tag = "1"
            End If
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds a CSS hex colour from the red, green and blue bytes, dropping alpha; for example
    ''' R=255, G=128, B=0 gives "#FF8000".
    ''' </summary>
    Private Function HexConverter(c As System.Drawing.Color) As String
        Return "#" + c.R.ToString("X2") + c.G.ToString("X2") + c.B.ToString("X2")
    End Function
    ''' <summary>
    ''' One handler serves the header and footer background-colour labels and arrows; the tab
    ''' selected at the moment of the click decides which browser receives the colour.
    ''' </summary>
    Private Sub lblBackColor1_MouseClick(sender As Object, e As MouseEventArgs) Handles lblBackColor1.MouseClick, lblBackColor1Footer.MouseClick, lblBackcolorArrow.MouseClick, lblBackcolorArrowFooter.MouseClick
        Try
            Dim location As Point
            Dim ColorDialog As New ColorDialog
            ColorDialog.Color = lblFontBackColor.BackColor
            ColorDialog.StartPosition = FormStartPosition.Manual

            ColorDialog.Location = Cursor.Position
            location = sender.PointToclient(New Point(e.X, e.Y))
            ' Places the picker at the cursor, moved left by the click's X offset less 5 and down
            ' by lblFontBackColor2.Height minus the click's Y offset. For a cursor at (400,300), a
            ' click at (10,6) and a height of 20, the picker opens at (395,314), just under the
            ' clicked label.
            ColorDialog.Location = New Point(ColorDialog.Location.X - e.X + 5, ColorDialog.Location.Y + (lblFontBackColor2.Height - e.Y))

            Dim dResult As DialogResult = ColorDialog.ShowDialog
            If dResult = Windows.Forms.DialogResult.OK Then
                lblFontBackColor.BackColor = ColorDialog.Color
                Dim sCode As String = HexConverter(ColorDialog.Color)
                If TabHead.SelectedTab.TabIndex = 0 Then
                    ' InvokeScript calls a script function named changebackcolor in the loaded
                    ' page with the hex code; if the page does not define it, no colour is
                    ' applied.
                    WebHeader.Document.InvokeScript("changebackcolor", New String() {sCode})
                Else
                    webFooter.Document.InvokeScript("changebackcolor", New String() {sCode})
                End If

                ColorDialog.Close()
                lblFontBackColor.Refresh()
            End If
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the starting markup for the header browser: a div with id header that holds a text
    ''' input with id headtxt. When IE_VERSION is 10 or higher, an X-UA-Compatible IE=edge meta tag
    ''' is added so the WebBrowser control renders in its newest document mode instead of a legacy
    ''' one.
    ''' </summary>
    Public Function GetHeaderBrowserDocumentText() As String
        If IE_VERSION >= 10 Then
            Return "<html><head><meta http-equiv='X-UA-Compatible' content='IE=edge'></head><body>" + "<div id='header'>" + "<input type='text' id='headtxt'></input>" + "</div></body></html>"
        Else
            Return "<html><body>" + "<div id='header'>" + "<input type='text' id='headtxt'></input>" + "</div></body></html>"
        End If
    End Function

    ''' <summary>
    ''' Same engine selection as the header version, but with an empty body.
    ''' </summary>
    Public Function GetBrowserDocumentText() As String
        If IE_VERSION >= 10 Then
            Return "<html><head><meta http-equiv='X-UA-Compatible' content='IE=edge'></head><body></body></html>"
        Else
            Return "<html><body></body></html>"
        End If
    End Function

    ''' <summary>
    ''' This and the other header toolbar handlers send one MSHTML editing command to the header
    ''' document with no UI and no value. Each returns without change while toolbuttonsdisable is
    ''' set, and logs any exception instead of rethrowing it.
    ''' </summary>
    Private Sub lblBold_Click(sender As Object, e As EventArgs) Handles lblBold.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            WebHeader.Document.ExecCommand("Bold", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The footer handlers repeat the header ones against webFooter, under the same
    ''' toolbuttonsdisable check.
    ''' </summary>
    Private Sub lblBoldFooter_Click(sender As Object, e As EventArgs) Handles lblBoldFooter.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            webFooter.Document.ExecCommand("Bold", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    Private Sub lblItalicFooter_Click(sender As Object, e As EventArgs) Handles lblItalicFooter.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            webFooter.Document.ExecCommand("Italic", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    Private Sub lblItalic_Click(sender As Object, e As EventArgs) Handles lblItalic.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            WebHeader.Document.ExecCommand("Italic", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub

    Private Sub lblUnderline_Click(sender As Object, e As EventArgs) Handles lblUnderline.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            WebHeader.Document.ExecCommand("Underline", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub

    Private Sub lblLeft_Click(sender As Object, e As EventArgs) Handles lblLeft.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            WebHeader.Document.ExecCommand("JustifyLeft", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub

    Private Sub lblcenter_Click(sender As Object, e As EventArgs) Handles lblcenter.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            WebHeader.Document.ExecCommand("JustifyCenter", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    Private Sub lblRight_Click(sender As Object, e As EventArgs) Handles lblRight.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            WebHeader.Document.ExecCommand("JustifyRight", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    Private Sub lblBullet_Click(sender As Object, e As EventArgs) Handles lblBullet.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            WebHeader.Document.ExecCommand("InsertUnOrderedList", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    Private Sub lblNumber_Click(sender As Object, e As EventArgs) Handles lblNumber.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            WebHeader.Document.ExecCommand("InsertOrderedList", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    Private Sub lblTabNext_Click(sender As Object, e As EventArgs) Handles lblTabNext.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            WebHeader.Document.ExecCommand("Indent", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    Private Sub lblTabPrevious_Click(sender As Object, e As EventArgs) Handles lblTabPrevious.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            WebHeader.Document.ExecCommand("Outdent", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Disposes the form once it has closed, which releases its controls and browsers.
    ''' </summary>
    Private Sub Contacts_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the selected tab to the rendered editor. Pending textbox source is written back
    ''' first, the editor panel is shown and the link is reset to its "EDT" state. lblDefault is
    ''' enabled only on tab 0, because it restores just the header. The font combos are then
    ''' re-synced from the selection, and a tab index other than 0 or 1 changes only the combos and
    ''' the link.
    ''' </summary>
    Private Sub Compose_Click()
        Try
            If txtsource.Visible Then
                PreviewSignature(2, txtsource.Text)
            ElseIf txtsource1.Visible Then
                PreviewSignature(3, txtsource1.Text)
            End If
            EnableTb()
            Select Case TabHead.SelectedTab.TabIndex
                Case 0
                    pnlsource.Visible = False : pnlsignature.Visible = True
                    If WebHeader.Visible = False Then WebHeader.Visible = True
                    lblDefault.Enabled = True
                Case 1
                    pnlfootersource.Visible = False : pnlfootersignature.Visible = True
                    If webFooter.Visible = False Then webFooter.Visible = True
                    lblDefault.Enabled = False
            End Select
            AssignFontToCombo(TabHead.SelectedTab.TabIndex)
            lblVieww.Text = "View Source"
            ToolTipContacts.SetToolTip(lblVieww, "Show Html Source")
            lblVieww.Tag = "EDT"
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the font name and size at the current selection of the header or footer document and
    ''' shows them in the combos. If FontSize is not numeric, for example when the selection mixes
    ''' sizes, the size stays at 2. A failing query is logged and leaves the combos untouched.
    ''' </summary>
    Private Sub AssignFontToCombo(pIndex As Integer)
        Dim sFontName As String = "Verdana"
        Dim iFontsize As Integer = 2
        Try
            If pIndex = 0 Then
                sFontName = _htmlHeader.queryCommandValue("FontName")
                If IsNumeric(_htmlHeader.queryCommandValue("FontSize")) Then iFontsize = _htmlHeader.queryCommandValue("FontSize")
            Else
                sFontName = _htmlFooter.queryCommandValue("FontName")
                If IsNumeric(_htmlFooter.queryCommandValue("FontSize")) Then iFontsize = _htmlFooter.queryCommandValue("FontSize")
            End If
            ' The Tag is "1" only while Text is assigned and is cleared right after, so anything
            ' that runs during the assignment can tell it apart from user input.
            cboFont.Tag = "1" : cboFont.Text = sFontName : cboFont.Tag = ""
            cboFontSize.Tag = "1" : cboFontSize.Text = iFontsize : cboFontSize.Tag = ""
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A click anywhere on the tab strip runs Compose_Click, so changing tabs always leaves the
    ''' source view and shows the editor.
    ''' </summary>
    Private Sub TabHead_MouseClick(sender As Object, e As MouseEventArgs) Handles TabHead.MouseClick
        Compose_Click()
    End Sub
    ''' <summary>
    ''' Works like the background picker, but calls the page's changeforecolor function. It also
    ''' seeds from and writes to the same lblFontBackColor swatch.
    ''' </summary>
    Private Sub lblForeColor2_MouseClick(sender As Object, e As MouseEventArgs) Handles lblForeColor2.MouseClick, lblForeArrow.MouseClick
        Try
            Dim location As Point
            Dim ColorDialog As New ColorDialog
            ColorDialog.Color = lblFontBackColor.BackColor
            ColorDialog.StartPosition = FormStartPosition.Manual

            ColorDialog.Location = Cursor.Position

            location = sender.PointToclient(New Point(e.X, e.Y))

            ColorDialog.Location = New Point(ColorDialog.Location.X - e.X + 5, ColorDialog.Location.Y + (lblFontBackColor2.Height - e.Y))

            Dim dResult As DialogResult = ColorDialog.ShowDialog
            If dResult = Windows.Forms.DialogResult.OK Then
                lblFontBackColor.BackColor = ColorDialog.Color
                Dim sCode As String = HexConverter(ColorDialog.Color)
                If TabHead.SelectedTab.TabIndex = 0 Then
                    WebHeader.Document.InvokeScript("changeforecolor", New String() {sCode})
                Else
                    webFooter.Document.InvokeScript("changeforecolor", New String() {sCode})
                End If
                ColorDialog.Close()
                lblFontBackColor.Refresh()
            End If
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Returns the text of the current selection in the given browser, read through the MSHTML
    ''' selection and text-range interfaces. When the range text is Nothing or any call throws, it
    ''' falls through to the default Nothing.
    ''' </summary>
    Private Function GetSelectedText(webb As WebBrowser) As String
        Try
            Dim d As mshtml.IHTMLDocument2 = webb.Document.DomDocument
            Dim s As mshtml.IHTMLSelectionObject = d.selection
            Dim t As mshtml.IHTMLTxtRange = s.createRange
            If t.text IsNot Nothing Then
                Return t.text
            End If
        Catch ex As Exception
            Call LogData(ex)
        End Try

    End Function

    Private Sub lblCreateLink_Click(sender As Object, e As EventArgs) Handles lblCreateLink.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            WebHeader.Document.ExecCommand("CreateLink", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' insertImage gets the chosen local file path as the image source, so the inserted tag points
    ''' at that file on disk.
    ''' </summary>
    Private Sub lblInsertPicture_Click(sender As Object, e As EventArgs) Handles lblInsertPicture.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            Dim openImage As OpenFileDialog = New OpenFileDialog()
            openImage.Filter = "Image files (*.jpg, *.jpeg, *.jpe, *.jfif, *.png) | *.jpg; *.jpeg; *.jpe; *.jfif; *.png"
            openImage.Title = "Please select an image file"

            If openImage.ShowDialog() = Windows.Forms.DialogResult.OK Then
                WebHeader.Document.ExecCommand("insertImage", False, openImage.FileName)
            End If
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Handles both save labels and saves the full DocumentText of the header or footer browser,
    ''' including the head, not just the body. The stored HeaderFile or FooterFile path is offered
    ''' as the starting file name. The new path is saved as the option and persisted with Store only
    ''' after a successful write.
    ''' </summary>
    Private Sub lblSave_Click(sender As Object, e As EventArgs) Handles lblSave.Click, lblSaveFooter.Click
        Dim filename As String = ""
        Dim strFile As String = ""
        Try
            If toolbuttonsdisable Then Exit Sub
            If TabHead.SelectedTab.TabIndex = 0 Then
                strFile = GetOption("HeaderFile", "")
            ElseIf TabHead.SelectedTab.TabIndex = 1 Then
                strFile = GetOption("FooterFile", "")
            End If
            Dim mprofileForm As New SaveFileDialog
            mprofileForm.Filter = "HTML Documents (*.htm)|*.html|HTM Documents|*.htm"
            mprofileForm.RestoreDirectory = True
            If strFile <> "" Then
                mprofileForm.FileName = strFile
            End If
            If mprofileForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                filename = mprofileForm.FileName

                Dim strSigPath As String = GetCommonPath()
                Dim stream As FileStream
                Dim writer As StreamWriter = Nothing
                ' The dialog returns a rooted path, so Path.Combine yields that path unchanged and
                ' the file is written where the user chose.
                Dim sigFile = Path.Combine(strSigPath, "ContactsClinic", filename)
                Try
                    mutexFile = LogMutex.mutexFile
                    mutexFile.WaitOne()
                    stream = New FileStream(sigFile, FileMode.Create, FileAccess.Write)
                    writer = New StreamWriter(stream)
                    writer.BaseStream.Seek(0, SeekOrigin.End)

                    ' This check uses SelectedIndex, while the option below is chosen by the tab
                    ' page's TabIndex.
                    If TabHead.SelectedIndex = 1 Then
                        writer.WriteLine(webFooter.DocumentText)
                    Else
                        writer.WriteLine(WebHeader.DocumentText)
                    End If
                    writer.Close()
                Catch ex As Exception
                    If (writer IsNot Nothing) Then
                        writer.Close()
                    End If
                    Call LogData(ex)
                    ' On a failed write the user is told and filename is cleared, so the option
                    ' below is not updated.
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "ContactsClinic")
                    filename = ""
                Finally
                    mutexFile.ReleaseMutex()
                End Try
            End If
            ' A cancelled dialog or a failed write leaves filename empty, so the stored HeaderFile or
            ' FooterFile path is kept.
            If filename = "" Then Exit Sub
            If TabHead.SelectedTab.TabIndex = 0 Then
                SetOption("HeaderFile", filename)
                Store()
            ElseIf TabHead.SelectedTab.TabIndex = 1 Then
                SetOption("FooterFile", filename)
                Store()
            End If
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads an HTML file into the browser of the selected tab and remembers it in the Tag of that
    ''' tab's source textbox and in the HeaderFile or FooterFile option. A cancelled dialog leaves
    ''' filename empty and exits with nothing changed.
    ''' </summary>
    Private Sub lblOpen_Click(sender As Object, e As EventArgs) Handles lblOpen.Click, lblOpenFooter.Click
        Dim filename As String = ""
        Dim strFile As String = ""
        Try
            If toolbuttonsdisable Then Exit Sub
            If TabHead.SelectedTab.TabIndex = 0 Then
                strFile = GetOption("HeaderFile", "")
            ElseIf TabHead.SelectedTab.TabIndex = 1 Then
                strFile = GetOption("FooterFile", "")
            End If
            Dim mprofileForm As New OpenFileDialog
            mprofileForm.Filter = "HTML Documents (*.htm)|*.html|HTM Documents|*.htm"
            If strFile <> "" Then
                mprofileForm.FileName = strFile
            End If

            If mprofileForm.ShowDialog = Windows.Forms.DialogResult.OK Then
                filename = mprofileForm.FileName
            End If

            If filename = "" Then Exit Sub
            ' Only the last three or four characters are checked: "page.htm" passes on "HTM" and
            ' "page.html" on "HTML", while "page.txt" gets the message and no load.
            If UCase(Strings.Right(filename, 3)) = "HTM" Or UCase(Strings.Right(filename, 4)) = "HTML" Then
                ' MbolChange is set before the load, so it is True even if the file read below
                ' then fails.
                MbolChange = True
                If TabHead.SelectedTab.TabIndex = 0 Then
                    WebHeader.Document.Body.InnerHtml = ""
                    ' File.ReadAllText throws if the file cannot be read, and the outer Catch logs
                    ' it; the body cleared just before it stays empty.
                    WebHeader.Document.Write(File.ReadAllText(filename))
                    txtsource.Tag = filename
                    SetOption("HeaderFile", filename)
                    Store()
                ElseIf TabHead.SelectedTab.TabIndex = 1 Then
                    webFooter.Document.Body.InnerHtml = ""
                    webFooter.Document.Write(File.ReadAllText(filename))
                    txtsource1.Tag = filename
                    SetOption("FooterFile", filename)
                    Store()
                End If
            Else
                MsgBox("Please select any html file", MsgBoxStyle.Critical, "ContactsClinic")
                Exit Sub
            End If

        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the original sender and mouse arguments on to frmupdaterset.Showmenu, and logs any
    ''' exception.
    ''' </summary>
    Private Sub lblMergeHdr_MouseClick(sender As Object, e As MouseEventArgs) Handles lblMergeHdr.MouseClick
        Try
            frmupdaterset.Showmenu(sender, e)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub

    Private Sub lblSaveFooter_Click(sender As Object, e As EventArgs) Handles lblSaveFooter.Click

    End Sub

    Private Sub lblLeftFooter_Click(sender As Object, e As EventArgs) Handles lblLeftFooter.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            webFooter.Document.ExecCommand("JustifyLeft", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub

    Private Sub lblcenterFooter_Click(sender As Object, e As EventArgs) Handles lblcenterFooter.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            webFooter.Document.ExecCommand("JustifyCenter", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    Private Sub lblRightFooter_Click(sender As Object, e As EventArgs) Handles lblRightFooter.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            webFooter.Document.ExecCommand("JustifyRight", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    Private Sub lblBulletFooter_Click(sender As Object, e As EventArgs) Handles lblBulletFooter.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            webFooter.Document.ExecCommand("InsertUnOrderedList", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    Private Sub lblNumberFooter_Click(sender As Object, e As EventArgs) Handles lblNumberFooter.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            webFooter.Document.ExecCommand("InsertOrderedList", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    Private Sub lblTabNextFooter_Click(sender As Object, e As EventArgs) Handles lblTabNextFooter.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            webFooter.Document.ExecCommand("Indent", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
    Private Sub lblTabPreviousFooter_Click(sender As Object, e As EventArgs) Handles lblTabPreviousFooter.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            webFooter.Document.ExecCommand("Outdent", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' CreateLink runs with no UI flag and no URL value, so the result depends on the browser's
    ''' handling of an empty link command.
    ''' </summary>
    Private Sub lblCreateLinkFooter_Click(sender As Object, e As EventArgs) Handles lblCreateLinkFooter.Click
        Try
            If toolbuttonsdisable Then Exit Sub
            webFooter.Document.ExecCommand("CreateLink", False, Nothing)
        Catch ex As Exception
            Call LogData(ex)
        End Try
    End Sub
End Class
