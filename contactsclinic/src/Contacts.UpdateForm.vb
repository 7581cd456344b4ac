' Fills a folder tree from the Outlook namespace and builds the update-form message sent to
' contacts, then previews it, queues one copy per contact and probes an SMTP server. chkUpType
' picks the HTML style: clicking it saves the choice and rebuilds mContent through FillEditForm,
' either as a read-only table or as an input form. FillPreview wraps mContent with header, footer
' and trailer HTML and shows the result in WebPreview, while BuildPlainBody makes a plain-text
' version. Each field row pairs a label from frmupdaterset.GetFieldReference with a [[name]] token
' taken from gFields split on DELIMETER at the same index. SendMailOutBox passes each message with
' a contact's Entry-ID to ReplaceFields before SendToOutbox, and Option Compare Text makes the =,
' <> and InStr string tests here case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Security.AccessControl
Imports System.Text
Imports Microsoft.Win32
Imports System.Net.Mail
Imports System.Net.Sockets


Partial Public Class Contacts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds trvFolders with one root node per top-level folder in olNs.Folders, then lets
    ''' LoadOutlookSubFolders hang contact folders under it. Each store has its own Try, so a
    ''' failing store is logged by name and skipped while the rest still load.
    ''' </summary>
    Private Sub Show_Contact_Folders()
        Try
            trvFolders.Nodes.Clear()
            For Each olMap As Microsoft.Office.Interop.Outlook.MAPIFolder In olNs.Folders
                Try
                    ' The node key is the folder EntryID, which lets LoadOutlookSubFolders find
                    ' this root again with Nodes.Find.
                    Dim child As TreeNode = trvFolders.Nodes.Add(olMap.EntryID, olMap.Name)
                    child.ForeColor = Color.FromArgb(0, 51, 153)
                    child.Expand()
                    child.ExpandAll()
                    ' Subfolder nodes also keep their EntryID in ImageKey, so every node in this
                    ' tree carries the folder it stands for.
                    child.ImageKey = olMap.EntryID
                    child.NodeFont = New Font("Segoe UI", 9, FontStyle.Regular)
                    child.Text = child.Text
                    child.ForeColor = Color.FromArgb(0, 51, 153)
                    ' Items.Count can throw on some stores. It is caught here so the node keeps a
                    ' Nothing Tag but still gets its subfolders.
                    Try
                        child.Tag = olMap.Items.Count
                    Catch ex As Exception
                        Log.LogData(olMap.Name)
                        Log.LogData(ex)
                    End Try
                    LoadOutlookSubFolders(olMap, child)
                Catch ex As Exception
                    Log.LogData(olMap.Name)
                    Log.LogData(ex)
                End Try
            Next
            ' Expands each root after all stores are added, so the first level of subfolders is
            ' visible.
            For Each trNode As TreeNode In trvFolders.Nodes
                trNode.Expand()
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Builds the same root nodes as Show_Contact_Folders, but sets no ImageKey on the roots and
    ''' hands each store to LoadOutlookSubFoldersAll without the node.
    ''' </summary>
    Private Sub Show_All_Folders()
        Try
            trvFolders.Nodes.Clear()
            For Each olMap As Microsoft.Office.Interop.Outlook.MAPIFolder In olNs.Folders
                Try
                    Dim child As TreeNode = trvFolders.Nodes.Add(olMap.EntryID, olMap.Name)
                    child.ForeColor = Color.FromArgb(0, 51, 153)
                    child.Expand()
                    child.ExpandAll()
                    child.NodeFont = New Font("Segoe UI", 9, FontStyle.Regular)
                    child.Text = child.Text
                    child.ForeColor = Color.FromArgb(0, 51, 153)
                    ' A store whose item count can't be read is logged and still gets its
                    ' subfolders loaded.
                    Try
                        child.Tag = olMap.Items.Count
                    Catch ex As Exception
                        Log.LogData(olMap.Name)
                        Log.LogData(ex)
                    End Try
                    LoadOutlookSubFoldersAll(olMap)
                Catch ex As Exception
                    Log.LogData(olMap.Name)
                    Log.LogData(ex)
                End Try
            Next
            For Each trNode As TreeNode In trvFolders.Nodes
                trNode.Expand()
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Recursively adds the contact folders under pOlmap to the tree. A folder that is not a
    ''' contact folder is skipped along with its whole subtree, because the recursion sits inside
    ''' the contact-type test. Names containing "cache" or "}", or listed in InvalidFolders
    ''' (compared in lower case), are skipped in the same way. Any exception ends the walk of the
    ''' current level and is logged.
    ''' </summary>
    Public Sub LoadOutlookSubFolders(ByVal pOlmap As Microsoft.Office.Interop.Outlook.MAPIFolder, ByVal child As TreeNode)
        Try
            For Each olMap As Microsoft.Office.Interop.Outlook.MAPIFolder In pOlmap.Folders
                If olMap.DefaultItemType = Microsoft.Office.Interop.Outlook.OlItemType.olContactItem Then
                    ' Only root nodes have a key (their EntryID); nodes built with New
                    ' TreeNode(text) have none. So this finds the parent only at the top level,
                    ' and deeper levels fall back to the child argument.
                    Dim strnew As TreeNode() = trvFolders.Nodes.Find(pOlmap.EntryID, True)
                    If (olMap.Name.ToLower.Contains("cache") OrElse InvalidFolders.Contains(olMap.Name.ToLower)) OrElse olMap.Name.ToLower.Contains("}") Then
                        Continue For
                    End If
                    Dim chd As New TreeNode(olMap.Name)
                    If olMap.DefaultItemType = Microsoft.Office.Interop.Outlook.OlItemType.olContactItem Then
                        ' Tag holds the number of items with either e-mail address filled in. The
                        ' Restrict filter counts entries whose Email1Address or Email2Address is
                        ' greater than empty.
                        chd.Tag = olMap.Items.Restrict("[Email1Address] > '' OR [Email2Address] > ''").Count
                    Else
                        chd.Tag = 0
                    End If
                    chd.ImageKey = olMap.EntryID
                    chd.Expand()
                    chd.ExpandAll()
                    If strnew.Length > 0 Then
                        strnew(0).Nodes.Add(chd)
                        strnew(0).ForeColor = Color.FromArgb(0, 51, 153)
                    Else
                        child.Nodes.Add(chd)
                        child.ForeColor = Color.FromArgb(0, 51, 153)
                    End If
                    Dim childNode As TreeNode = Nothing
                    ' Recurses only when this folder has subfolders, passing chd as the parent for
                    ' the next level.
                    If olMap.Folders.Count > 0 Then
                        LoadOutlookSubFolders(olMap, chd)
                    End If
                End If
            Next
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' A Tag of "1" makes the click do nothing: no option is saved and nothing is rebuilt.
    ''' Otherwise the checked state is stored as "1" or "0" under the AddIEMenu option and saved
    ''' with ConfigOpt.Store. mContent is then rebuilt and TabSend.Tag is set to "1".
    ''' </summary>
    Private Sub chkUpType_Click(sender As Object, e As EventArgs) Handles chkUpType.Click
        Try
            If chkUpType.Tag = "1" Then
                Exit Sub
            End If
            Dim strvalue As String
            If chkUpType.Checked = True Then
                strvalue = "1"
            Else
                strvalue = "0"
            End If

            ConfigOpt.SetOption("AddIEMenu", strvalue)
            ConfigOpt.Store()
            mContent = FillEditForm()
            TabSend.Tag = "1"
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unchecked chkUpType gives the read-only table and checked gives the input form. Either way
    ''' the result sits between two horizontal rules. On an exception it is logged and the function
    ''' returns Nothing.
    ''' </summary>
    Private Function FillEditForm() As String
        Try
            Dim strMailBody As String
            If chkUpType.Checked = False Then
                strMailBody = FillTableEntriesByDefault()
            Else
                strMailBody = FillTableEntriesByForm()
            End If

            strMailBody = "<hr size = 1 NOSHADE>" + vbCrLf + strMailBody + vbCrLf + "<hr size = 1 NOSHADE>" + vbCrLf

            Return strMailBody
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function


    ''' <summary>
    ''' A row is made when the box is checked or when FrameSwipe is True, so FrameSwipe forces every
    ''' field in. The label comes from GetFieldReference(chkindex) and the value cell holds
    ''' [[name]], where name is element chkindex of gFields split on DELIMETER. An index past the
    ''' end of that split throws, and the error is logged with Nothing returned.
    ''' </summary>
    Private Function GetFieldChooser(ByVal chk As CheckBox, ByVal chkindex As Integer) As String
        Try
            If chk.Checked = True Or FrameSwipe = True Then
                Return "<tr><td style='BACKGROUND-COLOR: #EFEDDE;font-family:Tahoma;font-size:11;Vertical-align:top' nowrap>" & frmupdaterset.GetFieldReference(chkindex) & ": </td>" +
                   "<td   style=""textAlign: left;font-family:Tahoma;font-size:11;Vertical-align:top;BORDER-LEFT: 2px inset; BORDER-BOTTOM: 2px inset;" +
                   "BORDER-RIGHT: 2px inset; BORDER-TOP: 2px inset;BACKGROUND-COLOR: white;"" nowrap>[[" + Split(gFields, DELIMETER)(chkindex) & "]]</td></tr>" & vbCrLf
            Else
                Return ""
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Row order follows the order of the checkboxes, not the gFields index: Job (22) follows the
    ''' last name, and HomeZip (18) comes before HomeState (17). Index values must stay tied to
    ''' their checkbox, not to their position here.
    ''' </summary>
    Private Function FillTableEntriesByDefault() As String
        Try
            Dim strMail As String = "<table border=0 cellpadding=0 cellspacing=1 " + _
                                   "bgcolor=#0066FF>" + _
                                   "<tr><td colspan=2 style='Font-Size:11px;' " + _
                                   "height=16 ><font color=white face=tahoma>&nbsp;<b>Contacts Update Form</b></font></td></tr>" + _
                                   "<tr><td style='BACKGROUND-COLOR: #EFEDDE' align=right>" + _
                                   "<Table cellSpacing=1 cellPadding=1 width='70%' border=0 Height=10>" & vbCrLf
            ' When a row function fails and returns Nothing, += leaves strMail unchanged, so that
            ' one row drops out and the rest of the table still builds.
            strMail += GetFieldChooser(chkFirstName, 0)
            strMail += GetFieldChooser(ChkMiddle, 1)
            strMail += GetFieldChooser(chkLastName, 2)
            strMail += GetFieldChooser(chkJob, 22)
            strMail += GetFieldChooser(chkCompany, 3)
            strMail += GetFieldChooser(chkAddress, 4)
            strMail += GetFieldChooser(chkCity, 5)
            strMail += GetFieldChooser(chkZip, 6)
            strMail += GetFieldChooser(chkState, 7)
            strMail += GetFieldChooser(chkCountry, 8)
            strMail += GetFieldChooser(chkPhone, 9)
            strMail += GetFieldChooser(chkFax, 10)
            strMail += GetFieldChooser(chkEmailAddress, 11)
            strMail += GetFieldChooser(chkEmailAddress2, 12)
            strMail += GetFieldChooser(chkMobile, 13)
            strMail += GetFieldChooser(chkWebPage, 14)
            strMail += GetFieldChooser(chkHomeAddress, 15)
            strMail += GetFieldChooser(chkHomeCity, 16)
            strMail += GetFieldChooser(chkHomeZip, 18)
            strMail += GetFieldChooser(chkHomeState, 17)
            strMail += GetFieldChooser(chkHomeCountry, 19)
            strMail += GetFieldChooser(chkHomePhone, 20)
            strMail += GetFieldChooser(chkHomeFax, 21)
            strMail += GetFieldChooser(chkOtherAddress, 23)
            strMail += GetFieldChooser(chkOtherCity, 24)
            strMail += GetFieldChooser(chkOtherzip, 25)
            strMail += GetFieldChooser(chkOtherState, 26)
            strMail += GetFieldChooser(chkOtherCountry, 27)
            strMail += GetFieldChooser(chkOtherPhone, 28)
            strMail += GetFieldChooser(chkOtherFax, 29)
            ' Closes the inner table with an Entry-ID row. Its token uses four brackets,
            ' [[[[Entry-ID]]]], which sets it apart from the two-bracket field tokens.
            strMail += "<tr><td class='fldstyle' nowrap style='BACKGROUND-COLOR: #EFEDDE'>Entry-ID: </td><td class='txtstyle' nowrap style='BACKGROUND-COLOR: #EFEDDE'>[[[[Entry-ID]]]]</td></tr></table><a href=http://www.zenvotia.com/contactsclinic/ style='text-decoration:none' target=_blank><Font face=tahoma color=silver size=1>ContactsClinic</font></a> &nbsp;</td></tr></Table>"
            Return strMail
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Builds one input row for the form variant. The input's Name is the gFields entry and its
    ''' value is pre-filled with the [[name]] token. The onfocus script clears any non-empty value
    ''' and turns the text blue, so the recipient types over the token. Inclusion follows the same
    ''' checkbox and FrameSwipe rule as GetFieldChooser.
    ''' </summary>
    Private Function GetFieldChooserByForm(ByVal chk As CheckBox, ByVal intindex As Integer) As String
        Try
            If chk.Checked = True Or FrameSwipe = True Then
                Return "<tr><td class='fldstyle' nowrap>" & frmupdaterset.GetFieldReference(intindex) & ": </td>" + _
                        "<td><INPUT " & _
                   "class='fldstyle' " + _
                   "   onfocus=""if(this.value != '') { this.value = '';this.style.color ='#0000FF';}"" " + _
                   "Name=""" & Split(gFields, DELIMETER)(intindex) & """ " + _
                   "Value='[[" & Split(gFields, DELIMETER)(intindex) & "]]' SIZE=60></td></tr>" & vbCrLf
            Else
                Return ""
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Starts with the same outer frame as FillTableEntriesByDefault, so both variants look alike
    ''' apart from the field cells.
    ''' </summary>
    Private Function FillTableEntriesByForm() As String
        Try
            Dim strMail As String = "<table border=0 cellpadding=0 cellspacing=1 " + _
                                   "bgcolor=#0066FF>" + _
                                   "<tr><td colspan=2 style='Font-Size:11px' " + _
                                   "height=16 ><font color=white face=tahoma>&nbsp;<b>Contacts Update Form</b></font></td></tr>" + _
                                   "<tr><td style='BACKGROUND-COLOR: #EFEDDE' align=right>" + _
                                   "<Table cellSpacing=1 cellPadding=1 width='70%' border=0 Height=10>" & vbCrLf
            strMail += GetFieldChooserByForm(chkFirstName, 0)
            strMail += GetFieldChooserByForm(ChkMiddle, 1)
            strMail += GetFieldChooserByForm(chkLastName, 2)
            strMail += GetFieldChooserByForm(chkJob, 22)
            strMail += GetFieldChooserByForm(chkCompany, 3)
            strMail += GetFieldChooserByForm(chkAddress, 4)
            strMail += GetFieldChooserByForm(chkCity, 5)
            strMail += GetFieldChooserByForm(chkZip, 6)
            strMail += GetFieldChooserByForm(chkState, 7)
            strMail += GetFieldChooserByForm(chkCountry, 8)
            strMail += GetFieldChooserByForm(chkPhone, 9)
            strMail += GetFieldChooserByForm(chkFax, 10)
            strMail += GetFieldChooserByForm(chkEmailAddress, 11)
            strMail += GetFieldChooserByForm(chkEmailAddress2, 12)
            strMail += GetFieldChooserByForm(chkMobile, 13)
            strMail += GetFieldChooserByForm(chkWebPage, 14)
            strMail += GetFieldChooserByForm(chkHomeAddress, 15)
            strMail += GetFieldChooserByForm(chkHomeCity, 16)
            strMail += GetFieldChooserByForm(chkHomeZip, 18)
            strMail += GetFieldChooserByForm(chkHomeState, 17)
            strMail += GetFieldChooserByForm(chkHomeCountry, 19)
            strMail += GetFieldChooserByForm(chkHomePhone, 20)
            strMail += GetFieldChooserByForm(chkHomeFax, 21)
            strMail += GetFieldChooserByForm(chkOtherAddress, 23)
            strMail += GetFieldChooserByForm(chkOtherCity, 24)
            strMail += GetFieldChooserByForm(chkOtherzip, 25)
            strMail += GetFieldChooserByForm(chkOtherState, 26)
            strMail += GetFieldChooserByForm(chkOtherCountry, 27)
            strMail += GetFieldChooserByForm(chkOtherPhone, 28)
            strMail += GetFieldChooserByForm(chkOtherFax, 29)
            ' Hidden inputs carry the "Entry-ID: " label and the Entry-ID token, so a submitted
            ' form still holds the Entry-ID that no visible field shows. A Send submit button
            ' follows.
            strMail += "<tr><td><INPUT Type=" & ControlChars.Quote & "Hidden" & ControlChars.Quote & " Name=" & ControlChars.Quote & "Entry-ID: " & ControlChars.Quote & " Value='Entry-ID: '></td><td><INPUT Type=" & ControlChars.Quote & "Hidden" & ControlChars.Quote & " Name=" & ControlChars.Quote & "Entry-ID" & ControlChars.Quote & "  Value='[[[[Entry-ID]]]]' SIZE=60></td></tr>" & _
                    "<tr><td align=center colspan=2><INPUT TYPE=" & ControlChars.Quote & "SUBMIT" & ControlChars.Quote & " VALUE=" & ControlChars.Quote & "Send" & ControlChars.Quote & " ></td></tr></table><a href=http://www.zenvotia.com/contactsclinic/ style='text-decoration:none' target=_blank><Font face=tahoma color=silver size=1>ContactsClinic</font></a> &nbsp;</td></tr></Table>"
            Return strMail
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function


    ''' <summary>
    ''' Builds the preview in this order: header, then mContent, then the footer, then the trailer
    ''' text. The header is WebHeader's body HTML when IsCode(WebHeader) holds, and mHeaderDefault
    ''' otherwise. The footer is used only when MbolFooter is True and IsCode(webFooter) holds.
    ''' </summary>
    Private Sub FillPreview()
        Dim strBody As String = "", strFooterHtml As String = ""
        Try
            ' Clears any recipient choice in cboTo before the preview is rebuilt.
            cboTo.SelectedIndex = -1
            If IsCode(WebHeader) Then
                strBody += WebHeader.Document.Body.InnerHtml
            Else
                strBody += mHeaderDefault
            End If
            strBody += mContent + vbCrLf
            If MbolFooter = True Then
                If IsCode(webFooter) Then
                    strBody += webFooter.Document.Body.InnerHtml
                    strFooterHtml = webFooter.Document.Body.InnerHtml
                Else
                    strFooterHtml = ""
                End If
            End If
            If GBOLTRL = True Then
                ' A rule separates footer and trailer only when a footer was actually appended,
                ' that is, when strFooterHtml is non-empty.
                If MbolFooter = True And strFooterHtml <> "" Then
                    strBody += "<hr size = 1 NOSHADE>"
                End If
                strBody += "<font face='Verdana' style='Font-Size:11 px' >ContactsClinic - Keep your Microsoft Outlook Contacts Organized, Clean and Up-to-date. <br>Update your MS Outlook Contacts Automatically in 3 easy steps! <br>Free Trial Version: <a href=http://www.zenvotia.com/contactsclinic target=_blank>http://www.zenvotia.com/contactsclinic</a></font>"
            End If

            ' The preview goes through mailpreview.html under FILE_PATH and is read back only if
            ' the file exists.
            WriteFileData(FILE_PATH & "\mailpreview.html", strBody)
            If File.Exists(FILE_PATH & "\mailpreview.html") Then
                ' Empties the body before Document.Write, so a new preview does not pile onto the
                ' old one.
                WebPreview.Document.Body.InnerHtml = ""
                WebPreview.Document.Write(File.ReadAllText(FILE_PATH & "\mailpreview.html"))
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lists all thirty fields in index order 0 to 29, followed by the Entry-ID line. Checkbox
    ''' state and FrameSwipe are not consulted, so the plain body always carries every field.
    ''' </summary>
    Private Function BuildPlainFields() As String
        Dim sbPlainField As New System.Text.StringBuilder
        Try
            sbPlainField.Append(GetPlainField(chkFirstName, 0))
            sbPlainField.Append(GetPlainField(ChkMiddle, 1))
            sbPlainField.Append(GetPlainField(chkLastName, 2))
            sbPlainField.Append(GetPlainField(chkCompany, 3))
            sbPlainField.Append(GetPlainField(chkAddress, 4))
            sbPlainField.Append(GetPlainField(chkCity, 5))
            sbPlainField.Append(GetPlainField(chkZip, 6))
            sbPlainField.Append(GetPlainField(chkState, 7))
            sbPlainField.Append(GetPlainField(chkCountry, 8))
            sbPlainField.Append(GetPlainField(chkPhone, 9))
            sbPlainField.Append(GetPlainField(chkFax, 10))
            sbPlainField.Append(GetPlainField(chkEmailAddress, 11))
            sbPlainField.Append(GetPlainField(chkEmailAddress2, 12))
            sbPlainField.Append(GetPlainField(chkMobile, 13))
            sbPlainField.Append(GetPlainField(chkWebPage, 14))
            sbPlainField.Append(GetPlainField(chkHomeAddress, 15))
            sbPlainField.Append(GetPlainField(chkHomeCity, 16))
            sbPlainField.Append(GetPlainField(chkHomeZip, 17))
            sbPlainField.Append(GetPlainField(chkHomeState, 18))
            sbPlainField.Append(GetPlainField(chkHomeCountry, 19))
            sbPlainField.Append(GetPlainField(chkHomePhone, 20))
            sbPlainField.Append(GetPlainField(chkHomeFax, 21))
            sbPlainField.Append(GetPlainField(chkJob, 22))
            sbPlainField.Append(GetPlainField(chkOtherAddress, 23))
            sbPlainField.Append(GetPlainField(chkOtherCity, 24))
            sbPlainField.Append(GetPlainField(chkOtherzip, 25))
            sbPlainField.Append(GetPlainField(chkOtherState, 26))
            sbPlainField.Append(GetPlainField(chkOtherCountry, 27))
            sbPlainField.Append(GetPlainField(chkOtherPhone, 28))
            sbPlainField.Append(GetPlainField(chkOtherFax, 29))
            sbPlainField.Append("Entry-ID: [[[[Entry-ID]]]]")
            Return sbPlainField.ToString
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Makes the plain-text body in this order: the header text or the default three-step
    ''' instructions, then the field block between underscore rules, then the footer text, then the
    ''' trailer lines. The footer needs both MbolFooter and IsCode(webFooter). The rule before the
    ''' trailer depends on IsCode(webFooter) alone. On an exception it returns Nothing.
    ''' </summary>
    Private Function BuildPlainBody() As String
        Dim strMessage As String = ""
        Try
            Dim bolFooter As Boolean
            If IsCode(WebHeader) Then
                strMessage += WebHeader.Document.Body.InnerText & vbCrLf & "____________________________________________________________________________" & vbCrLf
            Else
                strMessage += vbCrLf + "Please Auto-Update your Contacts in my Address Book." + vbCrLf + _
                   "Step 1:  Click Reply" + vbCrLf + _
                   "Step 2:  Fill / Edit the below Form" + vbCrLf + _
                     "Step 3:  Click Send" & vbCrLf & "Warning: Do not Modify/Remove Field Names, Entry-ID." + vbCrLf + _
                   "____________________________________________________________________________" & vbCrLf
            End If
            strMessage += vbCrLf + BuildPlainFields() + vbCrLf + _
                         "____________________________________________________________________________" & vbCrLf
            bolFooter = IsCode(webFooter)
            If MbolFooter = True Then
                If bolFooter = True Then
                    strMessage += (vbCrLf + webFooter.Document.Body.InnerText & vbCrLf)
                End If
            End If
            If GBOLTRL = True Then
                If bolFooter = True Then
                    strMessage += "____________________________________________________________________________" & vbCrLf
                End If
                strMessage += "ContactsClinic - Keep your Microsoft Outlook Contacts Organized, Clean and Up-to-date." + vbCrLf + _
                    "Update your MS Outlook Contacts Automatically in 3 easy steps!" + vbCrLf + _
                    "Free Trial Version: http://www.zenvotia.com/contactsclinic"
            End If
            Return strMessage + vbCrLf
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Produces one line such as "Label: [[name]]" followed by CRLF, using the same label and
    ''' gFields lookup as the HTML rows.
    ''' </summary>
    Private Function GetPlainField(ByVal chk As CheckBox, ByVal intindex As Integer) As String
        Try
            Return frmupdaterset.GetFieldReference(intindex) & ": [[" + Split(gFields, DELIMETER)(intindex) & "]]" & vbCrLf
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when dgvRight has at least one row. An empty grid or an exception falls
    ''' off the end and yields the Boolean default, False.
    ''' </summary>
    Private Function AvailScanCheckBoxes() As Boolean
        Try
            'Check Scanning CheckBoxes available
            If dgvRight.Rows.Count > 0 Then
                Return True
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Sends one message per entry in cboEntryId, paired by index with cboTo. Each pass checks the
    ''' recipient, fills the subject and body for that Entry-ID and queues the message. m counts
    ''' successful sends for the closing status line.
    ''' </summary>
    Private Sub SendMailOutBox()
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim strSub, strMbody As String
            Dim l, m, n As Long
            Dim chk As Boolean = False
            Dim Mchk As Boolean = False
            ' A blank subject box falls back to gSubject.
            strSub = Trim(txtSubject.Text) : strSub = IIf(Trim(strSub) <> "", strSub, gSubject)
            ' Takes the major version before the first dot: for "12.0.6", InStr finds the dot at 3
            ' and Mid returns "12", which is not below 9, so Mchk is False.
            If CInt(Mid(olApp.Version, 1, InStr(1, olApp.Version, ".") - 1)) < 9 Then
                strMbody = BuildMailBody()
                Mchk = True
            Else
                strMbody = BuildMailBody()
                Mchk = False
            End If
            ' The progress bar advances once per entry, including entries skipped for a bad
            ' address, so it reaches Maximum at the end of the loop.
            prgbar1.Maximum = cboEntryId.Items.Count
            For l = 0 To cboEntryId.Items.Count - 1
                ' Cancel is checked at the start of each pass, so the message already in progress
                ' finishes before the loop stops.
                If Cancel = True Then
                    lblprocess.Text = "Process Cancelled!"
                    lblstatus.Text = ""
                    lblBack4.Text = "Finish"
                    Me.Cursor = Cursors.Arrow
                    Exit Sub
                End If
                lblprocess.Text = "Sending e-Mail " & l + 1 & " of " & cboEntryId.Items.Count & "."
                Dim strTo As String = Mid(cboTo.Items.Item(l).ToString, _
                        InStr(1, cboTo.Items.Item(l), "\", vbTextCompare) + 1)

                lblstatus.Text = "Sending Contacts Update Form to : " & strTo & "..."
                ' A recipient needs both "@" and "." to be sent to. Other entries count toward the
                ' progress but not toward m.
                If InStr(strTo, "@", vbTextCompare) > 0 And InStr(strTo, ".", vbTextCompare) > 0 Then
                    ' The subject is filled with True and the body with chk (False). A body that
                    ' comes back blank after filling is not sent.
                    Dim strTcontent As String = ReplaceFields(strSub, cboEntryId.Items(CInt(l)).ToString, True)
                    Dim strMcontent As String = strMbody
                    Dim strMailcontent As String = ReplaceFields(strMcontent, cboEntryId.Items(CInt(l)).ToString, chk)
                    Dim val As Boolean = False
                    If Trim(strMailcontent) <> "" Then
                        val = SendToOutbox(strTo, strTcontent, strMailcontent, chk, Mchk)
                    End If
                    If val = True Then
                        m = m + 1
                    End If
                End If
                prgbar1.Value += 1
                n += 1
                If n = 3 Then n = 0
            Next
            If Cancel = True Then
                lblprocess.Text = "Process Cancelled!"
            Else
                If cboEntryId.Items.Count = 1 Then
                    lblprocess.Text = m & " of " & cboEntryId.Items.Count & " mail is successfully sent."
                Else
                    lblprocess.Text = m & " of " & cboEntryId.Items.Count & " mails are successfully sent."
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
    ''' Sends one command followed by CRLF, encoded with Encoding.Default, then returns the first
    ''' reply line read through a new StreamReader. For a multi-line reply such as "250-host", only
    ''' that first line comes back. Its first three characters still give the code 250. On an
    ''' exception it returns Nothing.
    ''' </summary>
    Private Function SendSmtpCmd(ByVal tcpc As TcpClient, ByVal strCmd As String) As String
        Try
            Dim netstr As IO.Stream = tcpc.GetStream()
            strCmd += vbCrLf
            Dim baCmd() As Byte = System.Text.Encoding.Default.GetBytes(strCmd.ToCharArray())
            netstr.Write(baCmd, 0, strCmd.Length)
            netstr.Flush()
            Dim sr As New IO.StreamReader(tcpc.GetStream(), System.Text.Encoding.Default)
            Dim strback As String = sr.ReadLine()
            Return strback
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns "fine" when the server greets with 220 and answers EHLO with 250. It returns "0", a
    ''' tab and a reason when either code differs, and the exception message on any failure. Finally
    ''' closes the client on every path.
    ''' </summary>
    Private Function ValidSMTP(ByVal hostName As String, ByVal port As String, ByVal email As String, ByVal password As String) As String
        Dim strBack As String = ""
        Dim tcpc As New TcpClient
        Try
            ' These limits cover writes and the ReadLine calls. They do not bound Connect.
            tcpc.SendTimeout = 3000
            tcpc.ReceiveTimeout = 3000
            ' CInt fails on a non-numeric port, and the exception's message becomes the return
            ' value.
            tcpc.Connect(hostName, CInt(port))
            Dim sr As New IO.StreamReader(tcpc.GetStream(), System.Text.Encoding.Default)
            strBack = sr.ReadLine()
            ' The code is read from the first three characters, so "220 ready" gives 220. A reply
            ' shorter than three characters or not numeric throws and is reported through the
            ' Catch.
            If CType(strBack.Substring(0, 3), Integer) <> 220 Then
                SendSmtpCmd(tcpc, "QUIT")
                Return 0 & vbTab & "SMTP server does not exist"
            End If
            strBack = SendSmtpCmd(tcpc, "EHLO " + hostName)
            If CType(strBack.Substring(0, 3), Integer) <> 250 Then
                SendSmtpCmd(tcpc, "QUIT")
                Return 0 & vbTab & "EHLO Command not complete, the port may not provide SMTP service"
            End If
            Return "fine"
        Catch ex As Exception
            Log.LogData(ex)
            Return ex.Message
        Finally
            tcpc.Close()
        End Try
    End Function

End Class
