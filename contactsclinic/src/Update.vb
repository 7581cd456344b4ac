' Edits one Outlook contact from values extracted elsewhere and writes them back. Loadvalues fills
' the boxes from an existing contact, or leaves them blank for a new one. It then overlays the
' caller's values, bolds the labels of changed fields, and either processes at once in update-all
' mode or shows the form modally. ProcessContact copies the nonblank boxes onto the contact,
' stamps an "Updated" user property, applies the trial counter through CheckExpiryCount, saves,
' then renames and deletes the source mail named by the owning process form. The globals GUPDATE
' and GTIMER carry the mode and the country-blink flag between these steps, and the
' unresolved-contact folder is persisted in ConfigOpt on close.
Option Compare Text
Option Strict Off
Option Explicit On
Imports Microsoft.Office.Interop
Public Class Update
    ''' <summary>
    ''' This field is late bound under Option Strict Off, so EmailId is resolved at run time on
    ''' whatever form the caller assigns.
    ''' </summary>
    Public mobjFrmProcess As Object
    ''' <summary>
    ''' Must be set before Loadvalues is called. When True, ProcessContact creates a fresh item in
    ''' the unresolved folder and the folder picker controls are shown. When False, the contact is
    ''' looked up by the EntryID held in Me.Tag.
    ''' </summary>
    Public mbolNewContact As Boolean
    ''' <summary>
    ''' The single Pick dialog instance. pickformclosed resets it to Nothing whenever the picker
    ''' closes, so btnBrowse_Click can tell whether one is still open.
    ''' </summary>
    Private frmpick As Pick
    ''' <summary>
    ''' Creates and immediately saves an empty contact in the folder whose EntryID is in
    ''' txtUnresolvedFolder.Tag, and returns it. If anything here throws, the exception is logged
    ''' and the untyped return stays Nothing, which makes the With block in ProcessContact fail and
    ''' close the form.
    ''' </summary>
    Private Function AddItemToUnresolvedFolder()
        Dim ofldUnresolvedFolder As Outlook.MAPIFolder
        ofldUnresolvedFolder = Nothing
        Try
            ' A bad or empty EntryID throws here. It is logged only, so the code below can fall
            ' back to the default folder.
            Try
                ofldUnresolvedFolder = olNs.GetFolderFromID(txtUnresolvedFolder.Tag)
            Catch ex As Exception
                Log.LogData(ex)
            End Try
            If ofldUnresolvedFolder Is Nothing Then
                ' Falling back also rewrites the textbox and its Tag, so Update_FormClosed
                ' persists the default Contacts folder as the new choice.
                ofldUnresolvedFolder = olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)
                txtUnresolvedFolder.Text = ofldUnresolvedFolder.Name
                txtUnresolvedFolder.Tag = ofldUnresolvedFolder.EntryID
            End If
            Dim oContact As Outlook.ContactItem
            oContact = ofldUnresolvedFolder.Items.Add(Outlook.OlItemType.olContactItem)
            oContact.Save()
            AddItemToUnresolvedFolder = oContact
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' Runs for both the single-update and update-all paths, so the field copy, the trial check,
    ''' the save and the mail cleanup happen in that fixed order. Any exception is logged and the
    ''' form is closed without a retry.
    ''' </summary>
    Public Sub ProcessContact()
        Try
            Dim oContact As Outlook.ContactItem
            Dim oMnoMailItem As Outlook.MailItem
            Dim oPrevEmail As Object
            If mbolNewContact Then
                oContact = AddItemToUnresolvedFolder()
            Else
                ' Me.Tag must already hold the EntryID of the contact being edited; nothing in
                ' this class assigns it.
                oContact = olNs.GetItemFromID(Me.Tag)
            End If
            With oContact
                Log.LogData(txtFname.Text)
                Log.LogData(txtEAddr1.Text)
                Log.LogData(txtEAddr2.Text)
                Log.LogData(.FirstName)
                Log.LogData(.Email1Address)
                Log.LogData(.Email2Address)
                ' Every field follows the same rule: a box that is empty or all spaces leaves the
                ' contact's stored value untouched, so this form can add or replace data but never
                ' clear it. For example, a box holding " " is trimmed to "" and skipped, while "
                ' Smith " becomes "Smith".
                If Not Trim(txtFname.Text) = "" Then .FirstName = Trim(txtFname.Text)
                If Not Trim(txtMName.Text) = "" Then .MiddleName = Trim(txtMName.Text)
                If Not Trim(txtLName.Text) = "" Then .LastName = Trim(txtLName.Text)
                If Not Trim(txtcomp.Text) = "" Then .CompanyName = Trim(txtcomp.Text)
                If Not Trim(txtEAddr1.Text) = "" Then .Email1Address = Trim(txtEAddr1.Text)
                If Not Trim(txtEAddr2.Text) = "" Then .Email2Address = Trim(txtEAddr2.Text)
                If Not Trim(txtJobTitle.Text) = "" Then .JobTitle = Trim(txtJobTitle.Text)
                If Not Trim(txtMobile.Text) = "" Then .MobileTelephoneNumber = Trim(txtMobile.Text)
                If Not Trim(txtWPage.Text) = "" Then .WebPage = Trim(Replace(LCase(txtWPage.Text), "http://", ""))
                If Not Trim(txtBAddr.Text) = "" Then .BusinessAddressStreet = Trim(txtBAddr.Text)
                If Not Trim(txtBCity.Text) = "" Then .BusinessAddressCity = Trim(txtBCity.Text)
                If Not Trim(txtBState.Text) = "" Then .BusinessAddressState = Trim(txtBState.Text)
                If Not Trim(cboBCountry.Text) = "" Then .BusinessAddressCountry = Trim(cboBCountry.Text)
                If Not Trim(txtBPhone.Text) = "" Then .BusinessTelephoneNumber = Trim(txtBPhone.Text)
                If Not Trim(txtBZip.Text) = "" Then .BusinessAddressPostalCode = Trim(txtBZip.Text)
                If Not Trim(txtBFax.Text) = "" Then .BusinessFaxNumber = Trim(txtBFax.Text)
                If Not Trim(txthAddress.Text) = "" Then .HomeAddressStreet = Trim(txthAddress.Text)
                If Not Trim(txthCity.Text) = "" Then .HomeAddressCity = Trim(txthCity.Text)
                If Not Trim(txthState.Text) = "" Then .HomeAddressState = Trim(txthState.Text)
                If Not Trim(cbohCountry.Text) = "" Then .HomeAddressCountry = Trim(cbohCountry.Text)
                If Not Trim(txthPhone.Text) = "" Then .HomeTelephoneNumber = Trim(txthPhone.Text)
                If Not Trim(txthZip.Text) = "" Then .HomeAddressPostalCode = Trim(txthZip.Text)
                If Not Trim(txthFax.Text) = "" Then .HomeFaxNumber = Trim(txthFax.Text)
                If Not Trim(txtOAddr.Text) = "" Then .OtherAddressStreet = Trim(txtOAddr.Text)
                If Not Trim(txtOCity.Text) = "" Then .OtherAddressCity = Trim(txtOCity.Text)
                If Not Trim(txtOState.Text) = "" Then .OtherAddressState = Trim(txtOState.Text)
                If Not Trim(cboOCountry.Text) = "" Then .OtherAddressCountry = Trim(cboOCountry.Text)
                If Not Trim(txtOPhone.Text) = "" Then .OtherTelephoneNumber = Trim(txtOPhone.Text)
                If Not Trim(txtOZip.Text) = "" Then .OtherAddressPostalCode = Trim(txtOZip.Text)
                If Not Trim(txtOFax.Text) = "" Then .OtherFaxNumber = Trim(txtOFax.Text)
                ' Adds the text user property on first use, then overwrites it with the current
                ' local date and time as a string on every update.
                If .UserProperties.Item("Updated") Is Nothing Then _
                    .UserProperties.Add("Updated", Outlook.OlUserPropertyType.olText)
                .UserProperties.Item("Updated").Value = CStr(Now)
            End With
            ' In trial or expired mode, each processed contact uses up one "Process Updates"
            ' count. Once the limit is passed the method leaves before Save, so the edits made
            ' above are not stored and the form stays open showing the trial panel.
            If GBOLTRL Or GBOLEXPIRED Then
                If CheckExpiryCount("Process Updates") = True Then
                    ' In update-all mode the trial panel is shown on the owning process form,
                    ' since this form was never displayed; GUPDATE is cleared so the batch mode
                    ' does not carry over. Otherwise this form's own panel is shown.
                    If GUPDATE = "A" Then
                        CType(mobjFrmProcess, Process).pnlTrial.Visible = True
                        GUPDATE = ""
                    Else
                        pnlTrial.Visible = True
                        pnlTrial.BringToFront()
                    End If
                    Exit Sub
                End If
            End If
            oContact.Save()
            ' The source message is found through the late-bound EmailId of the owning process
            ' form. mobjFrmProcess must therefore be assigned before this runs.
            oMnoMailItem = olNs.GetItemFromID(mobjFrmProcess.EmailId)
            Log.LogData(mobjFrmProcess.EmailId)
            If Not oMnoMailItem Is Nothing Then
                oPrevEmail = oMnoMailItem
                ' The subject is changed and saved before Delete. A failing Delete is ignored so
                ' that the form still closes.
                With oPrevEmail
                    .Subject = "Processed by ContactsClinic"
                    .Save()
                    Try
                        .Delete()
                    Catch ex As Exception
                    End Try
                End With
            End If
            oContact = Nothing
            Me.Close()
        Catch ex As Exception
            Log.LogData(ex)
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Raises one of four usage counters chosen by pType and returns True once that counter exceeds
    ''' 15 after incrementing. While it is still within the limit, the new count is written to
    ''' ConfigOpt under a one-letter key and stored, and the function returns its default False. For
    ''' example, a stored count of 14 becomes 15, is saved and lets the call continue; a count of 15
    ''' becomes 16 and returns True without saving. Any other pType returns False with no change.
    ''' </summary>
    Public Function CheckExpiryCount(pType As String) As Boolean
        Try
            ' With Option Compare Text this match ignores case, so "process updates" selects the
            ' same branch.
            Select Case pType
                Case "Swipe"
                    SwipeCount = SwipeCount + 1
                    If SwipeCount > 15 Then
                        CheckExpiryCount = True
                        Exit Function
                    Else
                        ' Str puts a leading space before a positive number, so 7 is stored as "
                        ' 7".
                        ConfigOpt.SetOption("A", Str(SwipeCount))
                        ConfigOpt.Store()
                    End If

                Case "Process Updates"
                    ProContCount = ProContCount + 1
                    If ProContCount > 15 Then
                        CheckExpiryCount = True
                        Exit Function
                    Else
                        ConfigOpt.SetOption("B", Str(ProContCount))
                        ConfigOpt.Store()
                    End If

                Case "Process Undelivered"
                    ProUndelCount = ProUndelCount + 1
                    If ProUndelCount > 15 Then
                        CheckExpiryCount = True
                        Exit Function
                    Else
                        ConfigOpt.SetOption("C", Str(ProUndelCount))
                        ConfigOpt.Store()
                    End If

                Case "Import"
                    ImpEmailCount = ImpEmailCount + 1
                    If ImpEmailCount > 15 Then
                        CheckExpiryCount = True
                        Exit Function
                    Else
                        ConfigOpt.SetOption("D", Str(ImpEmailCount))
                        ConfigOpt.Store()
                    End If
            End Select
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' Attached to each new picker in btnBrowse_Click. Clearing the reference here is how that
    ''' handler knows whether the picker was closed or only hidden.
    ''' </summary>
    Private Sub pickformclosed(sender As Object, e As FormClosedEventArgs)
        Try
            frmpick = Nothing
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Lets the user choose the folder that new unresolved contacts go into. The picker's folder
    ''' name is shown in the textbox, and the tree node's ImageKey is kept in the Tag;
    ''' AddItemToUnresolvedFolder and Update_FormClosed later treat that Tag as the folder EntryID.
    ''' </summary>
    Private Sub btnBrowse_Click(sender As Object, e As EventArgs) Handles btnBrowse.Click
        Try
            If frmpick Is Nothing Then
                frmpick = New Pick()
                frmpick.LoadOutlookFolders(Pick.enuItemType.olContactItem, "Select a folder to move Unresolved Contact:", False)
                AddHandler frmpick.FormClosed, AddressOf pickformclosed
                frmpick.ShowDialog()
                ' After ShowDialog returns, the selection is used only if the picker was hidden
                ' rather than closed, since closing clears frmpick through pickformclosed, and its
                ' lblOk.Tag is "1". Closing it afterwards clears the reference for the next
                ' browse.
                If Not frmpick Is Nothing AndAlso frmpick.lblOk.Tag = "1" Then
                    txtUnresolvedFolder.Text = frmpick.trvFolders.SelectedNode.Text
                    txtUnresolvedFolder.Tag = frmpick.trvFolders.SelectedNode.ImageKey
                    frmpick.Close()
                End If
            Else
                ' Reached only while a picker is still referenced. It is brought forward, and any
                ' confirmed selection it already holds is copied.
                frmpick.BringToFront()
                If frmpick.lblOk.Tag = "1" Then
                    txtUnresolvedFolder.Text = frmpick.trvFolders.SelectedNode.Text
                    txtUnresolvedFolder.Tag = frmpick.trvFolders.SelectedNode.ImageKey
                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub Update_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Try
            ' Escape hides the trial panel only while trial or expired mode is active and the
            ' panel is showing; in every other case the key does nothing here.
            If e.KeyCode = Keys.Escape Then
                If (GBOLTRL Or GBOLEXPIRED) And pnlTrial.Visible Then
                    pnlTrial.Visible = False
                End If
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the saved "UnresolvedContact" EntryID, using the default Contacts folder when none is
    ''' stored, and shows that folder's name with its EntryID in the Tag. If GetFolderFromID throws
    ''' instead of returning Nothing, the error is logged and the textbox keeps its previous text
    ''' and Tag.
    ''' </summary>
    Private Function LoadUnresolvedSettings()
        Try
            Dim options As String
            Dim ofldUnresolvedFolder As Outlook.MAPIFolder
            options = ConfigOpt.GetOption("UnresolvedContact", olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts).EntryID)
            ofldUnresolvedFolder = olNs.GetFolderFromID(options)
            If ofldUnresolvedFolder Is Nothing Then _
                ofldUnresolvedFolder = olNs.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts)
            txtUnresolvedFolder.Text = ofldUnresolvedFolder.Name
            txtUnresolvedFolder.Tag = ofldUnresolvedFolder.EntryID
            ofldUnresolvedFolder = Nothing
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Function
    Private Sub Update_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            ' Builds the trial message from the same limit of 15 that CheckExpiryCount and the
            ' update buttons enforce.
            lbltrlMsg.Text = "Only " & 15 & " Contacts can be updated to the Outlook Contacts during Trial version"
            UpdateTab.SelectedIndex = 0
            LoadUnresolvedSettings()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Always persists the current folder Tag, including when the form is closed through Skip,
    ''' after an error, or after a successful update. It also stops the country blinking and resets
    ''' GTIMER for the next contact.
    ''' </summary>
    Private Sub Update_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            GTIMER = False
            tmrDance.Enabled = False
            mobjFrmProcess = Nothing
            ConfigOpt.SetOption("UnresolvedContact", txtUnresolvedFolder.Tag)
            ConfigOpt.Store()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Starts update-all mode. The check here blocks at 15 or more, while CheckExpiryCount inside
    ''' ProcessContact blocks only above 15. For example, with a count of 14 this handler lets the
    ''' update through, the count becomes 15 and the contact is saved; the next click stops here.
    ''' GUPDATE "A" also makes later Loadvalues calls process contacts without showing the form.
    ''' </summary>
    Private Sub lblupdateall_Click(sender As Object, e As EventArgs) Handles btnUpdateall.Click, lblupdateall.Click
        Try
            If GBOLTRL Or GBOLEXPIRED Then
                If Val(ProContCount) >= 15 Then
                    pnlTrial.Visible = True
                    pnlTrial.BringToFront()
                    Exit Sub
                End If
            End If
            GUPDATE = "A"
            ProcessContact()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same limit check as update-all, but GUPDATE "U" keeps the normal path, where Loadvalues
    ''' shows the form for each contact.
    ''' </summary>
    Private Sub lblupdate_Click(sender As Object, e As EventArgs) Handles btnupdate.Click, lblupdate.Click
        Try
            If GBOLTRL Or GBOLEXPIRED Then
                If Val(ProContCount) >= 15 Then
                    pnlTrial.Visible = True
                    pnlTrial.BringToFront()
                    Exit Sub
                End If
            End If
            GUPDATE = "U"
            ProcessContact()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Makes each country label blink while its combo box holds text that matches no list entry
    ''' (SelectedIndex -1), and keeps the label steady otherwise. The timer stops only when all
    ''' three combos have a selection, so an empty combo leaves the labels steady but the timer
    ''' running.
    ''' </summary>
    Private Sub tmrDance_Tick(sender As Object, e As EventArgs) Handles tmrDance.Tick
        Try
            If cbohCountry.Text <> "" And cbohCountry.SelectedIndex = -1 Then
                lblhHCountry.Visible = Not (lblhHCountry.Visible)
            Else
                lblhHCountry.Visible = True
            End If
            If cboBCountry.Text <> "" And cboBCountry.SelectedIndex = -1 Then
                lblhBCountry.Visible = Not (lblhBCountry.Visible)
            Else
                lblhBCountry.Visible = True
            End If
            If cboOCountry.Text <> "" And cboOCountry.SelectedIndex = -1 Then
                lblhOCountry.Visible = Not (lblhOCountry.Visible)
            Else
                lblhOCountry.Visible = True
            End If
            If cbohCountry.SelectedIndex <> -1 And cboBCountry.SelectedIndex <> -1 And cboOCountry.SelectedIndex <> -1 Then
                tmrDance.Enabled = False
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Prepares the form for one contact. When it is not new, the boxes are filled from mitem. Each
    ''' nonblank argument that differs from the box, compared case-insensitively, then replaces the
    ''' box text and bolds its label. The method ends by processing the contact silently in
    ''' update-all mode or by showing the form modally.
    ''' </summary>
    Public Sub Loadvalues(mitem As Outlook.ContactItem, FName As String, MName As String, LName As String, Comp As String, _
    EAddr1 As String, EAddr2 As String, JobTtl As String, MobilePh As String, WPage As String, BAddr As String, _
    BCity As String, BCountry As String, BFax As String, BPhone As String, BState As String, BZip As String, _
    hAddress As String, hCity As String, hCountry As String, hFax As String, hPhone As String, _
    hState As String, hZip As String, OAddr As String, OCity As String, OCountry As String, OFax As String, _
    OPhone As String, OState As String, OZip As String)
        Try
            txtUnresolvedFolder.Visible = mbolNewContact
            lblUpdatee.Visible = mbolNewContact
            btnBrowse.Visible = mbolNewContact
            If mbolNewContact Then
                lblFolder.Text = "Unresolved Contact"
            Else
                ' mitem is read only on this branch, so it may be Nothing for a new contact.
                lblFolder.Text = mitem.Parent.Name
                With mitem
                    txtFname.Text = .FirstName
                    txtMName.Text = .MiddleName
                    txtLName.Text = .LastName
                    txtcomp.Text = .CompanyName
                    txtEAddr1.Text = .Email1Address
                    txtEAddr2.Text = .Email2Address
                    txtJobTitle.Text = .JobTitle
                    txtMobile.Text = .MobileTelephoneNumber
                    txtWPage.Text = .WebPage
                    txtBAddr.Text = .BusinessAddressStreet
                    txtBCity.Text = .BusinessAddressCity
                    cboBCountry.Text = .BusinessAddressCountry
                    txtBFax.Text = .BusinessFaxNumber
                    txtBPhone.Text = .BusinessTelephoneNumber
                    txtBState.Text = .BusinessAddressState
                    txtBZip.Text = .BusinessAddressPostalCode
                    txthAddress.Text = .HomeAddressStreet
                    txthCity.Text = .HomeAddressCity
                    cbohCountry.Text = .HomeAddressCountry
                    txthFax.Text = .HomeFaxNumber
                    txthPhone.Text = .HomeTelephoneNumber
                    txthState.Text = .HomeAddressState
                    txthZip.Text = .HomeAddressPostalCode
                    txtOAddr.Text = .OtherAddressStreet
                    txtOCity.Text = .OtherAddressCity
                    cboOCountry.Text = .OtherAddressCountry
                    txtOFax.Text = .OtherFaxNumber
                    txtOPhone.Text = .OtherTelephoneNumber
                    txtOState.Text = .OtherAddressState
                    txtOZip.Text = .OtherAddressPostalCode
                End With
            End If
            ' Because of Option Compare Text, "JOHN" over a box holding "John" is treated as
            ' unchanged: the box keeps "John" and the label stays normal.
            If FName <> "" Then
                If FName <> txtFname.Text Then
                    txtFname.Text = FName
                    lblhFName.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If MName <> "" Then
                If MName <> txtMName.Text Then
                    txtMName.Text = MName
                    lblhMName.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If LName <> "" Then
                ' A last name of a single space is always written and bolded, even when it equals
                ' the box text. ProcessContact later trims it to "" and leaves the contact's last
                ' name unchanged.
                If LName <> txtLName.Text Or LName = " " Then
                    txtLName.Text = LName
                    lbllastname.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If Comp <> "" Then
                If Comp <> txtcomp.Text Then
                    txtcomp.Text = Comp
                    lblhComp.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If EAddr1 <> "" Then
                If EAddr1 <> txtEAddr1.Text Then
                    txtEAddr1.Text = EAddr1
                    lblhEAddr1.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If EAddr2 <> "" Then
                If EAddr2 <> txtEAddr2.Text Then
                    txtEAddr2.Text = EAddr2
                    lblhEAddr2.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If JobTtl <> "" Then
                If JobTtl <> txtJobTitle.Text Then
                    txtJobTitle.Text = JobTtl
                    lblhJobTitle.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If MobilePh <> "" Then
                If MobilePh <> txtMobile.Text Then
                    txtMobile.Text = MobilePh
                    lblhMobile.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If WPage <> "" Then
                If WPage <> txtWPage.Text Then
                    txtWPage.Text = WPage
                    lblhWPage.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If BAddr <> "" Then
                If BAddr <> txtBAddr.Text Then
                    txtBAddr.Text = BAddr
                    lblhBAddr.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If BCity <> "" Then
                If BCity <> txtBCity.Text Then
                    txtBCity.Text = BCity
                    lblhBCity.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            ' Unlike the other fields, each country box is always overwritten with the argument,
            ' even an empty one, before the list is searched for a case-insensitive match to
            ' select.
            cboBCountry.Text = BCountry
            If Trim(cboBCountry.Text) <> "" Then
                For i = 0 To cboBCountry.Items.Count - 1
                    If cboBCountry.Text = cboBCountry.Items(i) Then
                        cboBCountry.SelectedIndex = i
                        Exit For
                    End If
                Next
                ' A country the list does not contain forces GUPDATE to "U", so the form is shown
                ' even during an update-all run. It also sets GTIMER so tmrDance blinks the label
                ' until a valid country is picked.
                If cboBCountry.SelectedIndex = -1 Then
                    GUPDATE = "U"
                    GTIMER = True
                    lblhBCountry.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If BState <> "" Then
                If BState <> txtBState.Text Then
                    txtBState.Text = BState
                    lblhBState.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If BZip <> "" Then
                If BZip <> txtBZip.Text Then
                    txtBZip.Text = BZip
                    lblhBZip.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If BPhone <> "" Then
                If BPhone <> txtBPhone.Text Then
                    txtBPhone.Text = BPhone
                    lblhBPhone.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If BFax <> "" Then
                If BFax <> txtBFax.Text Then
                    txtBFax.Text = BFax
                    lblhBFax.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If hAddress <> "" Then
                If hAddress <> txthAddress.Text Then
                    txthAddress.Text = hAddress
                    lblhHAddress.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If hCity <> "" Then
                If hCity <> txthCity.Text Then
                    txthCity.Text = hCity
                    lblhHCity.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            ' Same country handling as the business address, applied to the home address combo.
            cbohCountry.Text = hCountry
            If Trim(cbohCountry.Text) <> "" Then
                For i = 0 To cbohCountry.Items.Count - 1
                    If cbohCountry.Text = cbohCountry.Items(i) Then
                        cbohCountry.SelectedIndex = i
                        Exit For
                    End If
                Next
                If cbohCountry.SelectedIndex = -1 Then
                    GUPDATE = "U"
                    GTIMER = True
                    lblhHCountry.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If hState <> "" Then
                If hState <> txthState.Text Then
                    txthState.Text = hState
                    lblhHState.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If hZip <> "" Then
                If hZip <> txthZip.Text Then
                    txthZip.Text = hZip
                    lblhHZip.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If hPhone <> "" Then
                If hPhone <> txthPhone.Text Then
                    txthPhone.Text = hPhone
                    lblhHPhone.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If hFax <> "" Then
                If hFax <> txthFax.Text Then
                    txthFax.Text = hFax
                    lblhHFax.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If OAddr <> "" Then
                If OAddr <> txtOAddr.Text Then
                    txtOAddr.Text = OAddr
                    lblhOAddr.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If OCity <> "" Then
                If OCity <> txtOCity.Text Then
                    txtOCity.Text = OCity
                    lblhOCity.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            ' Same country handling again, for the other-address combo.
            cboOCountry.Text = OCountry
            If Trim(cboOCountry.Text) <> "" Then
                For i = 0 To cboOCountry.Items.Count - 1
                    If cboOCountry.Text = cboOCountry.Items(i) Then
                        cboOCountry.SelectedIndex = i
                        Exit For
                    End If
                Next
                If cboOCountry.SelectedIndex = -1 Then
                    GUPDATE = "U"
                    GTIMER = True
                    lblhOCountry.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If OState <> "" Then
                If OState <> txtOState.Text Then
                    txtOState.Text = OState
                    lblhOState.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If OZip <> "" Then
                If OZip <> txtOZip.Text Then
                    txtOZip.Text = OZip
                    lblhOZip.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If OPhone <> "" Then
                If OPhone <> txtOPhone.Text Then
                    txtOPhone.Text = OPhone
                    lblhOPhone.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            If OFax <> "" Then
                If OFax <> txtOFax.Text Then
                    txtOFax.Text = OFax
                    lblhOFax.Font = New Font(lblhFName.Font, FontStyle.Bold)
                End If
            End If
            Me.Cursor = Cursors.Arrow
            ' In update-all mode the unresolved folder is reloaded from the saved settings and the
            ' contact is processed without showing the form. Otherwise the blink timer follows
            ' GTIMER, and ShowDialog blocks until the user updates or skips.
            If GUPDATE = "A" Then
                LoadUnresolvedSettings()
                ProcessContact()
            Else
                tmrDance.Enabled = GTIMER
                Me.ShowDialog()
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub UpdateTab_Click(sender As Object, e As EventArgs) Handles UpdateTab.Click
        Try
            ' Chooses the field to focus from the selected page's TabIndex property rather than
            ' from SelectedIndex.
            If UpdateTab.SelectedTab.TabIndex = 0 Then
                txthAddress.Focus()
            Else
                txtBAddr.Focus()
            End If
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without saving the contact or touching the source mail. Update_FormClosed still
    ''' stores the folder choice.
    ''' </summary>
    Private Sub lblskip_Click(sender As Object, e As EventArgs) Handles btnskip.Click, lblskip.Click
        Try
            Me.Close()
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the purchase page in the default browser and hides the trial panel.
    ''' </summary>
    Private Sub lblPurchase_Click(sender As Object, e As EventArgs) Handles lblPurchase.Click
        Try
            System.Diagnostics.Process.Start("http://www.contactsvendor.example/contactsclinic")
            pnlTrial.Visible = False
        Catch ex As Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Hides the trial panel only. Unlike the other handlers, it has no Try block.
    ''' </summary>
    Private Sub lblClose_Click(sender As Object, e As EventArgs) Handles lblClose.Click
        pnlTrial.Visible = False
    End Sub
End Class
