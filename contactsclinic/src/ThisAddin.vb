' Runs the Outlook add-in's startup and its command UI. AddInStartUp loads ContactsClinic.cfg and
' fills the shared SMTP settings. It then works out the trial state into the shared GBOLEXPIRED,
' GBOLTRL and GINTDAYS flags. After that, AddCommandButton builds a temporary toolbar and a
' matching menu popup on the active explorer and wires every button to a click handler. Most
' window-opening handlers keep one window per kind in a field that the window's FormClosed handler
' resets, and most handlers do nothing while CheckCache holds MBOLFIRST. Explorer events record
' the selected item's EntryID and enable the swipe buttons by folder type, and closing the
' explorer saves the toolbar placement and releases the COM references. Option Compare Text makes
' string = and InStr comparisons here case-insensitive.
Option Compare Text
#Region "Imports Directives"
Imports Microsoft.Office.Core
Imports Microsoft.Office.Interop.Outlook
Imports System.Windows.Forms
Imports Microsoft.VisualStudio.Tools.Office
Imports Microsoft.Win32
Imports System.Security
Imports System.Security.Principal
Imports System.CodeDom
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.ComponentModel
#End Region

''' <summary>
''' The add-in's entry object: VSTO's Startup event and the explorer's events drive it, and the
''' shared Instance lets other code reach the running add-in.
''' </summary>
Public NotInheritable Class ThisAddIn

#Region " Cls Variables & Properties "

    ''' <summary>
    ''' Toolbar buttons (Ol prefix) and menu buttons (MOl prefix) live in fields for the add-in's
    ''' lifetime; their Click handlers are attached with AddHandler in AddButton, and OlExp_Close
    ''' sets them all back to Nothing.
    ''' </summary>
    Private WithEvents OlUpdateForm As CommandBarButton
    Friend WithEvents Application As Microsoft.Office.Interop.Outlook.Application
    Private WithEvents Oloptions As CommandBarButton
    Private WithEvents OlSMTPSettings As CommandBarButton
    Private WithEvents OlBackupContacts As CommandBarButton
    Private WithEvents OlImport As CommandBarButton
    Private WithEvents OlContactsMaintenance As CommandBarButton
    Private WithEvents OlSearchInvalidEmails As CommandBarButton
    Private WithEvents OlAbout As CommandBarButton
    Private WithEvents OlRegister As CommandBarButton
    Private WithEvents OlHelp As CommandBarButton
    Private WithEvents OlSupport As CommandBarButton
    Private WithEvents OlProcessUpdate As CommandBarButton
    Private WithEvents OlProcessUndeliverd As CommandBarButton
    Private WithEvents OlSwipeSelected As CommandBarButton
    Private WithEvents OlSwipeFolder As CommandBarButton
    Private WithEvents OlFlashScreen As CommandBarButton
    Private WithEvents OlClinicStatus1 As CommandBarButton
    Private gaddinInitializing As Boolean
    Private WithEvents MOlUpdateForm As CommandBarButton
    Private WithEvents MOlOptions As CommandBarButton
    Private WithEvents MOlSMTPSettings As CommandBarButton
    Private WithEvents MOlProcessUpdates As CommandBarButton
    Private WithEvents MOlProcessUndelivered As CommandBarButton
    Private WithEvents MOlSwipeSelected As CommandBarButton
    Private WithEvents MOlSwipeFolder As CommandBarButton
    Private WithEvents MOlBackupContacts As CommandBarButton
    Private WithEvents MOlImport As CommandBarButton
    Private WithEvents MOlContactsMaintenance As CommandBarButton
    Private WithEvents MOlSearchInvalidEmails As CommandBarButton
    Private WithEvents MOlAbout As CommandBarButton
    Private WithEvents MOlRegister As CommandBarButton
    Private WithEvents MOlHelp As CommandBarButton
    Private WithEvents MOlSupport As CommandBarButton
    ''' <summary>
    ''' Drives the blinking of the status caption; its 600 ms interval and Tick handler are set in
    ''' AddInStartUp, and BlinkStatus turns it on.
    ''' </summary>
    Private TmrBlink As New Timer
    Dim McolMails As New Collection
    Dim McolContacts As New Collection
    ''' <summary>
    ''' Set at the start of AddInStartUp, so Instance returns Nothing before startup has run.
    ''' </summary>
    Friend Shared _instance As ThisAddIn
    ''' <summary>
    ''' One open window per kind: each field is set when its button opens the window and cleared by
    ''' that window's FormClosed handler, so a non-Nothing value means the window is still open.
    ''' </summary>
    Private frmprocess As Process
    Private frmSwipeProcess As SwipeProcess
    Private frmSMTPSettings As SMTPSettings
    Private frmInvalidMails As InvalidMails
    Private frmBackup As Backup
    Private frmAssistant As Assistant
    Private frmMassImport As Import
    Private Olbar As CommandBar
    Private OloptionsPopup As CommandBarPopup
    Private OlMenuBar As CommandBar
    Private OlMenu As CommandBarPopup
    Private MOlSwipePopup As CommandBarPopup
    Private olNewContacts As Items
    Private OlInsp As Inspector
    ''' <summary>
    ''' True only on the first run, where it forces the welcome window regardless of the Flash
    ''' option.
    ''' </summary>
    Private MBOLSPLASH As Boolean
    Public mobjProcessUpdateForm As Process
    Public mobjUndeliverProcessForm As Process

    Public Shared ReadOnly Property Instance() As ThisAddIn
        Get
            Return _instance
        End Get
    End Property


    ''' <summary>
    ''' Forwards VSTO's Startup event to AddInStartUp.
    ''' </summary>
    Private Sub ThisAddIn_Startup() Handles Me.Startup
        AddInStartUp()
    End Sub
    ''' <summary>
    ''' Reads the config, prepares shared state and the trial flags, then builds the UI. Every path
    ''' that finishes without an exception ends in AddCommandButton; an exception anywhere is only
    ''' logged, and the UI may then stay unbuilt.
    ''' </summary>
    Sub AddInStartUp()

        Try

            Dim startFolder As String
            startFolder = System.Environment.CurrentDirectory
            ' Set first so that Instance works for any code called during the rest of startup.
            _instance = Me

            ' ConfigOpt.Initialize below builds its file path from FILE_PATH, so the folder setup
            ' has to run first.
            Call SetContactsClinicFolderPath()

            ConfigOpt.Initialize(System.IO.Path.Combine(FILE_PATH, "ContactsClinic.cfg"))
            ' The Options window is ModCommon.frmemailid, the one instance that Import, Swipe
            ' and Process read the lists from.
            frmemailid = New Emailid
            ' What SMTP Settings stored, for what sends mail through gSMTP.
            With gSMTP
                .FromName = ConfigOpt.GetOption("FromName", "")
                .ReplyEmail = ConfigOpt.GetOption("ReplyMail", "")
                .FromEmail = ConfigOpt.GetOption("FromMail", "")
                .SMTPAddress = ConfigOpt.GetOption("SMTPServer", "")
                ' Numeric settings pass through Val, so a missing or non-numeric value becomes 0.
                .SMTPPort = Val(ConfigOpt.GetOption("SMTPPort", "0"))
                .Interval = Val(ConfigOpt.GetOption("Interval", "0"))
                .Authentication = Val(ConfigOpt.GetOption("ChkAth", "0"))
                .UserID = ConfigOpt.GetOption("User", "")
                .Pwd = ConfigOpt.GetOption("Pwd", "")
            End With

            ' olApp and olNs are module-wide handles that other code uses; OlExp_Close clears
            ' them.
            olApp = Me.Application
            TmrBlink.Interval = 600
            AddHandler TmrBlink.Tick, AddressOf TmrBlink_Tick
            olNs = olApp.GetNamespace("MAPI")

            ' Fawoms and Lawoms hold the encoded first-run and last-run times; an empty Fawoms is
            ' treated as the first run with this config.
            Dim strFawoms As String = ConfigOpt.GetOption("Fawoms", "")
            Dim bolSplash As Boolean
            If strFawoms = "" And bolSplash Then
                GBOLEXPIRED = True
                AddCommandButton()
                Exit Sub
            End If
            bolSplash = False

            Dim strLawoms As String = ConfigOpt.GetOption("Lawoms", "")
            If strLawoms = "" And bolSplash Then
                GBOLEXPIRED = True
                AddCommandButton()
                Exit Sub
            End If

            ' Check for Registry Keys
            If strFawoms = "00Z00101" Then
                GBOLTRL = False

                GUSER = Replace(strLawoms, "^", "")
                GBOLEXPIRED = False
                AddCommandButton()
                Exit Sub
            Else
                GBOLTRL = True
            End If
            ' First run: both times are stored as the current time and written to disk at once.
            ' The in-memory strings take Now converted to text, and MBOLSPLASH forces the welcome
            ' window later.
            If strFawoms = "" Then

                MBOLSPLASH = True
                ConfigOpt.SetOption("Fawoms", Encode(Now))
                ConfigOpt.SetOption("Lawoms", Encode(Now))
                ConfigOpt.Store()
                strFawoms = Now
                strLawoms = Now
            Else
                ' Later runs decode the stored times; an empty Lawoms on its own marks the trial
                ' expired.
                strFawoms = Decode(strFawoms)

                If strLawoms = "" Then

                    GBOLEXPIRED = True
                Else
                    strLawoms = Decode(strLawoms)
                End If


                ' Two rules mark the trial expired: a last-run time earlier than the first-run
                ' time, or a last-run time later than the current time. CDate throws on text it
                ' cannot parse, and the outer Catch only logs that.
                If Not GBOLEXPIRED Then
                    If CDate(strLawoms) < CDate(strFawoms) Then
                        GBOLEXPIRED = True
                    End If

                    If CDate(strLawoms) > Now Then
                        GBOLEXPIRED = True
                    End If
                End If
            End If

            If Not GBOLEXPIRED Then
                ' The new last-run time is only set in ConfigOpt here; it reaches the file on a
                ' later Store, such as the one in OlExp_Close.
                ConfigOpt.SetOption("Lawoms", Encode(Now))
                ' Days left are counted from today to thirty days after the first-run date.
                ' Example: a first run on day 0 gives 20 when checked on day 10. On day 30 or
                ' later the result is 0 or negative and the trial is marked expired.
                GINTDAYS = DateDiff("d", Today, CDate(strFawoms).Date.AddDays(30))
                If Val(GINTDAYS) <= 0 Then
                    GBOLEXPIRED = True
                End If
            Else
            End If
            ' Trial and expired states both build the UI; setCurrentStatus then disables the
            ' working buttons when expired.
            AddCommandButton()

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Builds the toolbar and the menu, attaches each button to its handler, and brings back the
    ''' toolbar settings, the trial status and the contacts cache.
    ''' </summary>
    Private Sub AddCommandButton()
        Try
            ' Only the explorer that is active at startup gets the toolbar and the event handlers;
            ' OlExp is shared state that the swipe handlers read.
            OlExp = Application.ActiveExplorer()
            AddHandler OlExp.FolderSwitch, AddressOf olExp_FolderSwitch
            AddHandler OlExp.SelectionChange, AddressOf CurrentExplorer_Event
            AddHandler OlExp.Close, AddressOf OlExp_Close
            ' Holds open updater windows: UpdateForm refreshes each one and OlExp_Close closes
            ' them.
            gUpdaterCollection = New Collection

            ' Temporary:=True means Office does not keep the bar between sessions. It is rebuilt
            ' on each start, and its placement is saved by OlExp_Close and restored by
            ' ApplyToolbarSettings.
            Olbar = OlExp.CommandBars.Add(PRODUCT_NAME, MsoBarPosition.msoBarTop, False, True)
            OlUpdateForm = AddButton(Olbar.Controls, "Update Form", AddressOf OlUpdateForm_Click)
            OlProcessUpdate = AddButton(Olbar.Controls, "Process Updates", AddressOf OlProcessUpdate_Click)
            OlProcessUndeliverd = AddButton(Olbar.Controls, "Process Bounced Mails", AddressOf OlProcessUndeliverd_Click)
            OlSwipeSelected = AddButton(Olbar.Controls, "Swipe Mails", AddressOf OlSwipeSelected_Click)
            OlSwipeFolder = AddButton(Olbar.Controls, "Swipe Folder", AddressOf OlSwipeFolder_Click)
            ' The Options popup on the toolbar groups the settings, maintenance and help commands.
            OloptionsPopup = Olbar.Controls.Add(MsoControlType.msoControlPopup)
            OloptionsPopup.Caption = "Options"
            Oloptions = AddButton(OloptionsPopup.Controls, "Options", AddressOf btnOptions_Click)
            OlSMTPSettings = AddButton(OloptionsPopup.Controls, "SMTP Settings", AddressOf btnSMTPSettings_Click)
            OlBackupContacts = AddButton(OloptionsPopup.Controls, "Backup Contacts", AddressOf btnBackup_Click)
            OlImport = AddButton(OloptionsPopup.Controls, "Import", AddressOf btnImport_Click)
            OlContactsMaintenance = AddButton(OloptionsPopup.Controls, "Contacts Maintenance", AddressOf btnContactsMaintenance_Click)
            OlSearchInvalidEmails = AddButton(OloptionsPopup.Controls, "Search Invalid Emails", AddressOf btnSearchInvalidEmails_Click)
            OlAbout = AddButton(OloptionsPopup.Controls, "About", AddressOf btnAboutUs_Click)
            OlRegister = AddButton(OloptionsPopup.Controls, "Register", AddressOf btnRegister_Click)
            OlHelp = AddButton(OloptionsPopup.Controls, "Help", AddressOf btnHelp_Click)
            OlSupport = AddButton(OloptionsPopup.Controls, "Support", AddressOf OlSupport_Click)
            OlFlashScreen = AddButton(Olbar.Controls, "Basic Features", AddressOf OlFlashScreen_Click)
            ' The status button starts with an empty caption until BlinkStatus or SetCaptionString
            ' fills it. The lambda adapts OlClinicStatus1_Click, whose CancelDefault is ByVal, to
            ' the Click delegate's ByRef signature.
            OlClinicStatus1 = AddButton(Olbar.Controls, "", Sub(c As CommandBarButton, ByRef d As Boolean) OlClinicStatus1_Click(c, d))
            ' OlClinicStatus is the module-wide alias that SetCaptionString and TmrBlink_Tick
            ' write to.
            OlClinicStatus = OlClinicStatus1

            ' The menu popup repeats most toolbar commands on the active menu bar and routes them
            ' to the same handlers, some through wrapper Subs.
            OlMenuBar = OlExp.CommandBars.ActiveMenuBar
            OlMenu = OlMenuBar.Controls.Add(MsoControlType.msoControlPopup)
            OlMenu.Caption = PRODUCT_NAME
            ' UpdateForm_Click matches the delegate's ByRef signature and reaches
            ' OlUpdateForm_Click through MOlUpdateForm_Click.
            MOlUpdateForm = AddButton(OlMenu.Controls, "Update Form", AddressOf UpdateForm_Click)
            MOlProcessUpdates = AddButton(OlMenu.Controls, "Process Updates", AddressOf OlProcessUpdate_Click)
            MOlProcessUndelivered = AddButton(OlMenu.Controls, "Process Bounced Mails", AddressOf OlProcessUndeliverd_Click)
            MOlSwipePopup = OlMenu.Controls.Add(MsoControlType.msoControlPopup)
            MOlSwipePopup.Caption = "Swipe"
            MOlSwipeSelected = AddButton(MOlSwipePopup.Controls, "Swipe Mails", AddressOf OlSwipeSelected_Click)
            MOlSwipeFolder = AddButton(MOlSwipePopup.Controls, "Swipe Folder", AddressOf OlSwipeFolder_Click)
            MOlOptions = AddButton(OlMenu.Controls, "Options", AddressOf btnOptions_Click)
            MOlSMTPSettings = AddButton(OlMenu.Controls, "SMTP Settings", AddressOf btnSMTPSettings_Click)
            MOlBackupContacts = AddButton(OlMenu.Controls, "Backup Contacts", AddressOf btnBackup_Click)
            MOlImport = AddButton(OlMenu.Controls, "Import", AddressOf btnImport_Click)
            MOlContactsMaintenance = AddButton(OlMenu.Controls, "Contacts Maintenance", AddressOf MOlContactsMaintenance_Click)
            MOlSearchInvalidEmails = AddButton(OlMenu.Controls, "Search Invalid Emails", AddressOf btnSearchInvalidEmails_Click)
            MOlAbout = AddButton(OlMenu.Controls, "About", AddressOf btnAboutUs_Click)
            MOlRegister = AddButton(OlMenu.Controls, "Register", AddressOf btnRegister_Click)
            MOlHelp = AddButton(OlMenu.Controls, "Help", AddressOf MOlHelp_Click)
            MOlSupport = AddButton(OlMenu.Controls, "Support", AddressOf OlSupport_Click)

            ' The order here matters. Counters come first, then the saved bar placement and button
            ' visibility, then trial-based enabling. CheckCache comes last and keeps the handlers
            ' idle through MBOLFIRST while the contacts load.
            Getdetails()
            ApplyToolbarSettings(Olbar)
            ShowToolButtons()
            setCurrentStatus(Not GBOLEXPIRED)
            CheckCache()
            ' Expired shows a fixed caption and a trial blinks the days left; on the registered
            ' path the status caption stays empty.
            If GBOLEXPIRED Then
                OlClinicStatus.Caption = PRODUCT_NAME & " - Trial Expired"
            ElseIf GBOLTRL Then
                BlinkStatus(GINTDAYS & " days Remaining...")
            End If
            ' The welcome window opens on the first run, or whenever the Flash option is anything
            ' but "0"; a missing option defaults to "1".
            If MBOLSPLASH OrElse ConfigOpt.GetOption("Flash", "1") <> "0" Then
                Dim fwelcome As New Welcome()
                fwelcome.Show()
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Adds a caption-only button to the given control collection and attaches the handler. Callers
    ''' keep the returned button in a field, because a CommandBarButton wrapper referenced by
    ''' nothing can be collected, after which its Click handler stops firing.
    ''' </summary>
    Private Function AddButton(ByVal pControls As CommandBarControls, ByVal pCaption As String, ByVal pHandler As _CommandBarButtonEvents_ClickEventHandler) As CommandBarButton
        Dim btn As CommandBarButton = pControls.Add(MsoControlType.msoControlButton)
        btn.Caption = pCaption
        btn.Style = MsoButtonStyle.msoButtonCaption
        AddHandler btn.Click, pHandler
        Return btn
    End Function

    ''' <summary>
    ''' Runs on each selection change and stores the EntryID of the first selected item in
    ''' mItemEntryId when that item is a mail or contact item. An empty selection, a failed read of
    ''' the item or any other item type leaves the stored EntryID unchanged.
    ''' </summary>
    Private Sub CurrentExplorer_Event()
        Dim currentFolder As MAPIFolder = Application.ActiveExplorer().CurrentFolder
        Try
            If (Application.ActiveExplorer().Selection.Count > 0) Then
                Dim outlookObject As Object = Nothing
                Try
                    ' Selection is 1-based; a failed read is swallowed and ends the handler
                    ' through the Nothing check below.
                    outlookObject = Application.ActiveExplorer().Selection.Item(1)
                Catch innerException As System.Exception
                End Try
                If (outlookObject Is Nothing) Then
                    Exit Sub
                End If
                If (TypeOf outlookObject Is MailItem) Then
                    Dim mailItemSelected As MailItem = TryCast(outlookObject, MailItem)
                    mItemEntryId = mailItemSelected.EntryID
                ElseIf (TypeOf outlookObject Is ContactItem) Then
                    Dim contactItem As ContactItem = TryCast(outlookObject, ContactItem)
                    mItemEntryId = contactItem.EntryID
                End If
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables one toolbar process button: pFlag 1 is the bounced-mail button, 2 the
    ''' updates button, and any other value does nothing. Nothing changes while expired, so the
    ''' disabled state set at startup stays, and the menu copies are not touched.
    ''' </summary>
    Public Function EnableProcessButtons(pFlag As Integer, pStatus As Boolean)
        Try
            If GBOLEXPIRED Then Exit Function
            If pFlag = 1 Then
                OlProcessUndeliverd.Enabled = pStatus
            ElseIf pFlag = 2 Then
                OlProcessUpdate.Enabled = pStatus
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try

    End Function
    ''' <summary>
    ''' Shows or hides one toolbar button by index 0 to 6. The order is the same as the
    ''' ToolbarButtons option read by ShowToolButtons and as CheckToolbarButton's indexes. An index
    ''' outside that range changes nothing, and the change is not saved here.
    ''' </summary>
    Public Sub VisibleToolbarButtons(pIndex As Integer, pbolVisible As Boolean)
        Try
            Dim lCommandBar As CommandBar

            Select Case pIndex
                Case 0
                    OlUpdateForm.Visible = pbolVisible
                Case 1
                    OlProcessUpdate.Visible = pbolVisible
                Case 2
                    OlProcessUndeliverd.Visible = pbolVisible
                Case 3
                    OlSwipeSelected.Visible = pbolVisible
                Case 4
                    OlSwipeFolder.Visible = pbolVisible
                Case 5
                    OlFlashScreen.Visible = pbolVisible
                Case 6
                    OlClinicStatus1.Visible = pbolVisible
            End Select

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Registers a swipe script under the current user's registry and writes the script file. Under
    ''' the key named by RegistryHelper it creates pRegistryKey, stores pFilename as its default
    ''' value and pContextValue as Contexts. It then writes GetSwipeFile(pMode) to pFilename.
    ''' </summary>
    Private Function CreateRegistrySettings(ByVal pRegistryKey As String, ByVal pFilename As String, ByVal pMode As Integer, Optional ByVal pContextValue As Long = 0)

        Dim lRegName As String
        Dim lRegKey As RegistryKey
        Try
            lRegName = RegistryHelper.GetRegistryKey(RegistryEnum.swipemail)
            ' If the parent key is missing, lRegKey stays Nothing and the first SetValue throws.
            ' The exception is only logged, and no file is written.
            Using lKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(lRegName, True)
                If Not lKey Is Nothing Then
                    lRegKey = lKey.CreateSubKey(pRegistryKey)
                End If
            End Using
            lRegKey.SetValue(RegistryKeyword.DefaultKey, pFilename, Microsoft.Win32.RegistryValueKind.String)
            ' Mode 2 stores the number as its ASCII digit bytes, so 12 becomes the two bytes 0x31
            ' 0x32; other modes store it as a DWORD.
            If pMode = 2 Then
                Dim pressionBytes As Byte() = System.Text.Encoding.ASCII.GetBytes(CStr(pContextValue))
                lRegKey.SetValue(RegistryKeyword.Contexts, pressionBytes, Microsoft.Win32.RegistryValueKind.Binary)
            Else
                lRegKey.SetValue(RegistryKeyword.Contexts, pContextValue, Microsoft.Win32.RegistryValueKind.DWord)
            End If
            WriteFileData(pFilename, GetSwipeFile(pMode))

        Catch ex As System.Exception
            Log.LogData(ex)
        Finally
            ' The created subkey is closed here whether or not the writes succeeded.
            If lRegKey IsNot Nothing Then
                lRegKey.Close()
            End If
        End Try
    End Function
    ''' <summary>
    ''' Sets the shared FILE_PATH to the product folder under the roaming AppData folder, creates
    ''' that folder and returns the path; on failure it only logs and returns Nothing.
    ''' </summary>
    Public Function GetContactsClinicFolderPath() As String
        Try
            Dim appData As String
            appData = KnownFolders.GetPath(KnownFolder.RoamingAppData)
            ModCommon.FILE_PATH = System.IO.Path.Combine(appData, PRODUCT_NAME)
            ModCommon.CreateDir(ModCommon.FILE_PATH)

            Return ModCommon.FILE_PATH
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Builds the script text that CreateRegistrySettings writes to file. Each mode takes text from
    ''' the page the menu was opened on, reached through external.menuArguments. Mode 1 takes the
    ''' whole body, mode 2 the current selection and mode 3 the element under the mouse. A mode
    ''' outside 1 to 3 returns Nothing.
    ''' </summary>
    Private Function GetSwipeFile(ByVal pMode As Integer) As String
        Dim lstrCommand As String
        Try

            If pMode = 1 Then
                ' Each script removes tags, line breaks and characters outside printable ASCII,
                ' and turns spaces into '|'. It then starts swipemail.exe from the application
                ' folder with that text as its argument string. Backslashes in the folder path are
                ' doubled because the path sits inside a JavaScript string literal, so C:\App
                ' becomes C:\\App.
                lstrCommand = "<SCRIPT TYPE=""text/javascript"" LANGUAGE=""JavaScript1.2"">" & vbCrLf & _
                              "var swipeDoc = external.menuArguments.document;" & vbCrLf & _
                              "var swipeURL = external.menuArguments.document.URL;" & vbCrLf & _
                              "var swipeBody=swipeDoc.body.innerHTML.replace(/<\/?[^>]+(>|$)/g,'');" & vbCrLf & _
                              "swipeBody=swipeBody.replace(/(\r\n|\n|\r)/gm, '');" & vbCrLf & _
                              "swipeBody=swipeBody.replace(/[^\x20-\x7E]/gmi, '');" & vbCrLf & _
                              "swipeBody=swipeBody.replace(/ /g,'|');" & vbCrLf & _
                              "var oShell = new ActiveXObject('Shell.Application');" & vbCrLf & _
                              "var commandtoRun = '" & GetApplicationPath.Replace("\", "\\") & "\\swipemail.exe';" & vbCrLf & _
                              "oShell.ShellExecute(commandtoRun, swipeBody, """", 'open', '1');" & vbCrLf & _
                              "</SCRIPT>"
            ElseIf pMode = 2 Then
                ' Modes 2 and 3 append the marker '>D>' before cleaning the text; mode 1 sends its
                ' text without it.
                lstrCommand = "<SCRIPT TYPE=""text/javascript"" LANGUAGE=""JavaScript1.2"">" & vbCrLf & _
                              "var parentwin = external.menuArguments" & vbCrLf & _
                              "var swipeBody  = getSel();" & vbCrLf & _
                              "var swipeURL = external.menuArguments.document.URL;" & vbCrLf & _
                              "function getSel(){" & vbCrLf & _
                              "var w=window,d=parentwin.document,gS='getSelection';" & vbCrLf & _
                              "return (''+(w[gS]?w[gS]():d[gS]?d[gS]():d.selection.createRange().text)).replace(/<\/?[^>]+(>|$)/g,'');" & vbCrLf & _
                              "}" & vbCrLf & _
                              "swipeBody=swipeBody +  '>D>';" & vbCrLf & _
                              "swipeBody=swipeBody.replace(/(\r\n|\n|\r)/gm, '');" & vbCrLf & _
                              "swipeBody=swipeBody.replace(/[^\x20-\x7E]/gmi, '');" & vbCrLf & _
                              "swipeBody=swipeBody.replace(/ /g,'|');" & vbCrLf & _
                              "var oShell = new ActiveXObject('Shell.Application');" & vbCrLf & _
                              "var commandtoRun = '" & GetApplicationPath.Replace("\", "\\") & "\\swipemail.exe';" & vbCrLf & _
                              "oShell.ShellExecute(commandtoRun, swipeBody, """", 'open', '1');" & vbCrLf & _
                              "</SCRIPT>"
            ElseIf pMode = 3 Then
                ' Mode 3 finds the element at the event's client coordinates and takes its
                ' textContent.
                lstrCommand = "<SCRIPT TYPE=""text/javascript"" LANGUAGE=""JavaScript1.2"">" & vbCrLf & _
                              "var swipeEvent = external.menuArguments.Event;" & vbCrLf & _
                              "var swipeDoc = external.menuArguments.document;" & vbCrLf & _
                              "var swipeURL = external.menuArguments.document.URL;" & vbCrLf & _
                              "var swipeElement = swipeDoc.elementFromPoint(swipeEvent.clientX, swipeEvent.clientY);" & vbCrLf & _
                              "var swipeAnchor = swipeElement;" & vbCrLf & _
                              "var swipeBody = """";" & vbCrLf & _
                              "var swipeBody = swipeElement.textContent;" & vbCrLf & _
                              "swipeBody=swipeBody +  '>D>';" & vbCrLf & _
                              "swipeBody=swipeBody.replace(/(\r\n|\n|\r)/gm, '');" & vbCrLf & _
                              "swipeBody=swipeBody.replace(/[^\x20-\x7E]/gmi, '');" & vbCrLf & _
                              "swipeBody=swipeBody.replace(/ /g,'|');" & vbCrLf & _
                              "var oShell = new ActiveXObject('Shell.Application');" & vbCrLf & _
                              "var commandtoRun = '" & GetApplicationPath.Replace("\", "\\") & "\\swipemail.exe';" & vbCrLf & _
                              "oShell.ShellExecute(commandtoRun, swipeBody, """", 'open', '1');" & vbCrLf & _
                              "</SCRIPT>"
            End If
            GetSwipeFile = lstrCommand
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' Shows the shared options window on its fourth tab (index 3) with its cache timer enabled;
    ''' CheckCache calls this when no contacts are cached yet.
    ''' </summary>
    Private Sub LoadContactsCache()
        Try

            frmEmailId.Tmrcache.Enabled = True
            frmEmailId.Tabopt.SelectedIndex = 3
            frmEmailId.Show()
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try

    End Sub
    ''' <summary>
    ''' MBOLFIRST stays True for the whole method, so every click handler that checks it does
    ''' nothing meanwhile. The flag is reset even when an exception occurs.
    ''' </summary>
    Public Sub CheckCache()
        Try

            ' "Started" is 0 only before the first completed start. It is set to 1 and saved at
            ' once, so later starts take the else branch.
            MBOLFIRST = True
            keySetting = ConfigOpt.GetOption("Started", "0")
            If Val(keySetting) = 0 Then
                ConfigOpt.SetOption("Started", "1")
                ConfigOpt.Store()
                Call LoadContactsCache()
            Else
                ' Later starts load the email lists into the shared options window and from file;
                ' if GSTRCONTS is still empty afterwards, the cache is rebuilt the same way as on
                ' the first start.
                frmEmailId.EmailLoad()
                frmEmailId.LoadEmailsFromFile()
                If GSTRCONTS = "" Then
                    LoadContactsCache()
                End If
            End If

        Catch ex As System.Exception
            Log.LogData(ex)
        Finally
            MBOLFIRST = False
        End Try

    End Sub

    ''' <summary>
    ''' Reads five counters, stored under keys A to E, into shared variables. A counter that is zero
    ''' or missing is written back as "0", so the key exists in the config.
    ''' </summary>
    Private Sub Getdetails()
        Try

            SwipeCount = ConfigOpt.GetOption("A", "0")
            If SwipeCount = 0 Then
                ConfigOpt.SetOption("A", "0")
            End If
            ProContCount = ConfigOpt.GetOption("B", "0")
            If ProContCount = 0 Then
                ConfigOpt.SetOption("B", "0")
            End If
            ProUndelCount = ConfigOpt.GetOption("C", "0")
            If ProUndelCount = 0 Then
                ConfigOpt.SetOption("C", "0")
            End If
            ImpEmailCount = ConfigOpt.GetOption("D", "0")
            If ImpEmailCount = 0 Then
                ConfigOpt.SetOption("D", "0")
            End If
            OlAssCount = ConfigOpt.GetOption("E", "0")
            If OlAssCount = 0 Then
                ConfigOpt.SetOption("E", "0")
            End If

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns whether the toolbar button at the given VisibleToolbarButtons index is visible; an
    ''' unknown index, or a failure that is logged, returns False.
    ''' </summary>
    Public Function CheckToolbarButton(index As Integer) As Boolean
        Try
            Select Case index
                Case 0
                    CheckToolbarButton = OlUpdateForm.Visible
                    Exit Function
                Case 1
                    CheckToolbarButton = OlProcessUpdate.Visible
                    Exit Function
                Case 2
                    CheckToolbarButton = OlProcessUndeliverd.Visible
                    Exit Function
                Case 3
                    CheckToolbarButton = OlSwipeSelected.Visible
                    Exit Function
                Case 4
                    CheckToolbarButton = OlSwipeFolder.Visible
                    Exit Function
                Case 5
                    CheckToolbarButton = OlFlashScreen.Visible
                    Exit Function
                Case 6
                    CheckToolbarButton = OlClinicStatus1.Visible
                    Exit Function
            End Select
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try

    End Function

    ''' <summary>
    ''' Fills entries 0 to 29 of the shared Source array with one "label : [[Field]]" line per
    ''' contact field, each with a double-bracket token naming that field. Source needs at least 30
    ''' slots; otherwise the index error is logged and the later entries stay unset.
    ''' </summary>
    Private Sub LoadHTML()

        Try

            Source(0) = "FirstName         : [[FirstName]]"
            Source(1) = "MiddleName        : [[MiddleName]]"
            Source(2) = "LastName          : [[LastName]]"
            Source(3) = "CompanyName       : [[CompanyName]]"
            Source(4) = "Business-Address  : [[Business-Address]]"
            Source(5) = "Business-City     : [[Business-City]]"
            Source(6) = "Business-Zip      : [[Business-Zip]]"
            Source(7) = "Business-State    : [[Business-State]]"
            Source(8) = "Business-Country  : [[Business-Country]]"
            Source(9) = "Business-Phone    : [[Business-Phone]]"
            Source(10) = "Business-Fax      : [[Business-Fax]]"
            Source(11) = "EmailAddress1     : [[EmailAddress1]]"
            Source(12) = "EmailAddress2     : [[EmailAddress2]]"
            Source(13) = "Mobile            : [[Mobile]]"
            Source(14) = "Webpage           : [[WebPage]]"
            Source(15) = "Home-Address      : [[Home-Address]]"
            Source(16) = "Home-City         : [[Home-City]]"
            Source(17) = "Home-State        : [[Home-State]]"
            Source(18) = "Home-Zip          : [[Home-Zip]]"
            Source(19) = "Home-Country      : [[Home-Country]]"
            Source(20) = "Home-Phone        : [[Home-Phone]]"
            Source(21) = "Home-Fax          : [[Home-Fax]]"
            Source(22) = "Job-Title         : [[Job-Title]]"
            Source(23) = "Other-Address  : [[Other-Address]]"
            Source(24) = "Other-City     : [[Other-City]]"
            Source(25) = "Other-Zip      : [[Other-Zip]]"
            Source(26) = "Other-State    : [[Other-State]]"
            Source(27) = "Other-Country  : [[Other-Country]]"
            Source(28) = "Other-Phone    : [[Other-Phone]]"
            Source(29) = "Other-Fax      : [[Other-Fax]]"

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Restores the bar from the values OlExp_Close saved, and blank values fall back to the
    ''' defaults shown. Example: ToolbarTop "0" or "1" gives 1 and "40" gives 40; ToolbarLeft "1"
    ''' gives 0 and "250" gives 250. Only ToolbarVisible "1" shows the bar.
    ''' </summary>
    Private Function ApplyToolbarSettings(ByVal pBar)
        Try
            Dim lstrVal As String

            lstrVal = ConfigOpt.GetOption("ToolbarPosition", "1")
            lstrVal = IIf(Trim(lstrVal) = "", "1", lstrVal)

            ' Positions 5 and 6 (msoBarPopup and msoBarMenuBar) are skipped, which leaves the bar
            ' at the top position it was created with.
            If lstrVal <> "5" And lstrVal <> "6" Then
                pBar.Position = IIf(Val(lstrVal) >= 0, Val(lstrVal), 1)
            End If
            lstrVal = ConfigOpt.GetOption("ToolbarTop", "1")
            lstrVal = IIf(Trim(lstrVal) = "", "1", lstrVal)
            pBar.Top = IIf(Val(lstrVal) > 1, Val(lstrVal), 1)
            lstrVal = ConfigOpt.GetOption("ToolbarLeft", "0")
            lstrVal = IIf(Trim(lstrVal) = "", "0", lstrVal)
            pBar.Left = IIf(Val(lstrVal) > 1, Val(lstrVal), 0)
            lstrVal = ConfigOpt.GetOption("ToolbarRow", "1")
            lstrVal = IIf(Trim(lstrVal) = "", "1", lstrVal)
            pBar.RowIndex = IIf(Val(lstrVal) >= 0, Val(lstrVal), 1)
            lstrVal = ConfigOpt.GetOption("ToolbarVisible", "1")
            lstrVal = IIf(Trim(lstrVal) = "", "1", lstrVal)
            pBar.Visible = IIf(Val(lstrVal) = 1, True, False)

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Function

    ''' <summary>
    ''' With status True the working buttons on both the toolbar and the menu are enabled, and with
    ''' False they are disabled. About, Register, Help, Support and Basic Features stay enabled
    ''' either way, including when expired. On Error Resume Next lets the remaining lines run when
    ''' one button reference is Nothing.
    ''' </summary>
    Private Sub setCurrentStatus(ByVal status As Boolean)

        On Error Resume Next

        Me.OlUpdateForm.Enabled = status
        Me.Oloptions.Enabled = status
        Me.OlSMTPSettings.Enabled = status
        Me.OlBackupContacts.Enabled = status
        Me.OlImport.Enabled = status
        Me.OlContactsMaintenance.Enabled = status
        Me.OlSearchInvalidEmails.Enabled = status
        Me.OlProcessUpdate.Enabled = status
        Me.OlProcessUndeliverd.Enabled = status
        Me.OlSwipeSelected.Enabled = status
        Me.OlSwipeFolder.Enabled = status

        Me.MOlUpdateForm.Enabled = status
        Me.MOlOptions.Enabled = status
        Me.MOlSMTPSettings.Enabled = status
        Me.MOlProcessUpdates.Enabled = status
        Me.MOlProcessUndelivered.Enabled = status
        Me.MOlSwipePopup.Enabled = status
        Me.MOlSwipeSelected.Enabled = status
        Me.MOlSwipeFolder.Enabled = status
        Me.MOlBackupContacts.Enabled = status
        Me.MOlImport.Enabled = status
        Me.MOlContactsMaintenance.Enabled = status
        Me.MOlSearchInvalidEmails.Enabled = status

        Me.OlAbout.Enabled = True
        Me.OlRegister.Enabled = True
        Me.OlHelp.Enabled = True
        Me.OlSupport.Enabled = True
        Me.OlFlashScreen.Enabled = True
        Me.MOlAbout.Enabled = True
        Me.MOlRegister.Enabled = True
        Me.MOlHelp.Enabled = True
        Me.MOlSupport.Enabled = True

    End Sub

    ''' <summary>
    ''' Creates and saves one contact per row of the Contact sheet. The first four columns are taken
    ''' as first name, last name, email address and display name, in that order. Rows are not
    ''' checked against existing contacts, so importing twice creates duplicates. A failure stops
    ''' the loop and is logged, but contacts saved before it remain.
    ''' </summary>
    Public Sub ContactsImportFromExcel(ByVal strConn As String)

        Try

            Dim strContactsData As DataTable = RetrieveData(strConn)

            For Each dr As DataRow In strContactsData.Rows
                Dim contact As ContactItem = CType(Application.CreateItem(OlItemType.olContactItem), ContactItem)
                contact.MessageClass = "IPM.Contact"

                contact.FirstName = dr(0).ToString()
                contact.LastName = dr(1).ToString()
                contact.Email1Address = dr(2).ToString()
                contact.Email1DisplayName = dr(3).ToString()

                contact.Save()
            Next

        Catch ex As System.Exception
            Debug.Print(ex.StackTrace)
            Log.LogData(ex)
        End Try
    End Sub


    'delete existing outlook contact
    Public Sub DeleteContact(ByVal lastName As String, ByVal firstName As String)

        Try

            ' Single quotes in the names are doubled for the Find filter. Find returns only the
            ' first match, so at most one contact is deleted even when several share the name.
            Dim contact As ContactItem = TryCast(Me.Application.GetNamespace("MAPI").GetDefaultFolder(OlDefaultFolders.olFolderContacts).Items.Find(String.Format("[LastName]='{0}' AND [FirstName]='{1}'", lastName.Replace("'", "''"), firstName.Replace("'", "''"))), ContactItem)
            If contact IsNot Nothing Then
                contact.Delete()
            End If

        Catch ex As System.Exception
            Debug.Print(ex.StackTrace)
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' ToolbarButtons holds seven comma-separated flags in VisibleToolbarButtons index order, and
    ''' only "0" hides a button. Example: "1,0,1,1,1,1,1" hides Process Updates. A shorter list
    ''' throws at the first missing index, which is logged, and the later buttons keep their current
    ''' visibility.
    ''' </summary>
    Private Function ShowToolButtons()
        Try
            Dim strVal As String
            strVal = ConfigOpt.GetOption("ToolbarButtons", "1,1,1,1,1,1,1")
            Dim strArray() As String = Split(strVal, ",")
            OlUpdateForm.Visible = IIf(strArray(0) = "0", False, True)
            OlProcessUpdate.Visible = IIf(strArray(1) = "0", False, True)
            OlProcessUndeliverd.Visible = IIf(strArray(2) = "0", False, True)
            OlSwipeSelected.Visible = IIf(strArray(3) = "0", False, True)
            OlSwipeFolder.Visible = IIf(strArray(4) = "0", False, True)
            OlFlashScreen.Visible = IIf(strArray(5) = "0", False, True)

            ' While expired the status button is always shown, so the expiry caption stays
            ' visible.
            If GBOLEXPIRED Then
                OlClinicStatus1.Visible = True
            Else
                OlClinicStatus1.Visible = IIf(strArray(6) = "0", False, True)
            End If
        Catch ex As System.Exception
            Debug.Print(ex.StackTrace)
            Log.LogData(ex)
        End Try
    End Function
    Public Function GetNameSpace() As [NameSpace]
        Return olNs
    End Function

    Public Function GetContactsFolder() As MAPIFolder
        Return olNs.GetDefaultFolder(OlDefaultFolders.olFolderContacts)
    End Function

    ''' <summary>
    ''' OfType skips items in the contacts folder that are not ContactItem, such as distribution
    ''' lists, and the result is sorted by LastName. The query runs again each time the result is
    ''' enumerated.
    ''' </summary>
    Public ReadOnly Property ContactsItems() As IEnumerable(Of ContactItem)
        Get
            Dim contactsFolder As MAPIFolder = olNs.GetDefaultFolder(OlDefaultFolders.olFolderContacts)
            Return From contact In contactsFolder.Items.OfType(Of ContactItem)() Order By contact.LastName Select contact
        End Get
    End Property
    ''' <summary>
    ''' Reads every row of the worksheet named Contact into a new table through the given OLE DB
    ''' connection string; on failure it logs and returns Nothing.
    ''' </summary>
    Public Function RetrieveData(strConn As String) As DataTable
        Try
            Dim result As New DataTable
            Using conn As New OleDbConnection(strConn)
                Using da As New OleDbDataAdapter("Select * from [Contact$]", conn)
                    da.Fill(result)
                End Using
            End Using
            RetrieveData = result
        Catch ex As System.Exception
            Debug.Print(ex.StackTrace)
            Log.LogData(ex)
        End Try
    End Function
    ''' <summary>
    ''' When the explorer closes, saves the toolbar's position, top, left, row and visibility and
    ''' writes the config. It then drops its COM references and closes each window in
    ''' gUpdaterCollection before EndInit. On Error Resume Next keeps one failure from skipping the
    ''' rest of the cleanup.
    ''' </summary>
    Private Sub OlExp_Close()

        On Error Resume Next

        If Not Olbar Is Nothing Then

            ' These are the keys ApplyToolbarSettings reads at the next start; Position is saved
            ' as its enum number.
            ConfigOpt.SetOption("ToolbarPosition", CInt(Olbar.Position))
            ConfigOpt.SetOption("ToolbarTop", Olbar.Top)
            ConfigOpt.SetOption("ToolbarLeft", Olbar.Left)

            ConfigOpt.SetOption("ToolbarRow", Olbar.RowIndex)
            ConfigOpt.SetOption("ToolbarVisible", IIf(Olbar.Visible, "1", "0"))

            ConfigOpt.Store()
        End If


        Olbar = Nothing
        OloptionsPopup = Nothing
        OlMenuBar = Nothing
        OlMenu = Nothing

        MOlSwipePopup = Nothing

        OlUpdateForm = Nothing
        Oloptions = Nothing
        OlSMTPSettings = Nothing
        OlBackupContacts = Nothing
        OlImport = Nothing
        OlContactsMaintenance = Nothing
        OlSearchInvalidEmails = Nothing
        OlAbout = Nothing
        OlRegister = Nothing
        OlHelp = Nothing
        OlSupport = Nothing
        OlProcessUpdate = Nothing
        OlProcessUndeliverd = Nothing
        OlSwipeSelected = Nothing
        OlSwipeFolder = Nothing
        OlFlashScreen = Nothing
        OlClinicStatus = Nothing
        OlClinicStatus1 = Nothing

        olNewContacts = Nothing

        MOlUpdateForm = Nothing
        MOlOptions = Nothing
        MOlSMTPSettings = Nothing
        MOlProcessUpdates = Nothing
        MOlProcessUndelivered = Nothing
        MOlSwipeSelected = Nothing
        MOlSwipeFolder = Nothing
        MOlBackupContacts = Nothing
        MOlImport = Nothing
        MOlContactsMaintenance = Nothing
        MOlSearchInvalidEmails = Nothing
        MOlAbout = Nothing
        MOlRegister = Nothing
        MOlHelp = Nothing
        MOlSupport = Nothing

        OlInsp = Nothing
        OlExp = Nothing
        olNs = Nothing
        olApp = Nothing
        olSapp = Nothing

        Dim i
        ' Close is called late-bound on each collected window.
        For Each i In gUpdaterCollection
            i.close
        Next
        gUpdaterCollection = Nothing
        EndInit()
    End Sub
    ''' <summary>
    ''' Enables the toolbar swipe buttons only when the new folder holds mail items by default; the
    ''' menu swipe items are not changed here. In a contacts folder, its Items collection is kept in
    ''' olNewContacts. Any error jumps to the end and leaves the state as it is.
    ''' </summary>
    Private Sub olExp_FolderSwitch()
        On Error GoTo L0
        If OlExp.CurrentFolder.DefaultItemType <> OlItemType.olMailItem Then
            OlSwipeFolder.Enabled = False
            OlSwipeSelected.Enabled = False
        Else
            OlSwipeFolder.Enabled = True
            OlSwipeSelected.Enabled = True
        End If
        If OlExp.CurrentFolder.DefaultItemType = OlItemType.olContactItem Then
            olNewContacts = Nothing
            olNewContacts = OlExp.CurrentFolder.Items
        End If
L0:
    End Sub
    ''' <summary>
    ''' Creates, saves and opens one contact filled with fixed sample values; Display(True) makes
    ''' the window modal, and errors while filling are silently ignored.
    ''' </summary>
    Public Sub AddContact()
        Try
            Dim newfolder As MAPIFolder
            Dim contacts1 As ContactItem = _
                CType(Application.CreateItem(OlItemType.olContactItem), _
                ContactItem)
            Try
                With contacts1
                    .FirstName = "Jo"
                    .LastName = "Berry"
                    .Email1Address = "somebody@example.com"
                    .CustomerID = "123456"
                    .PrimaryTelephoneNumber = "(425)555-0111"
                    .MailingAddressStreet = "123 Main St."
                    .MailingAddressCity = "Redmond"
                    .MailingAddressState = "WA"
                    .Save()
                    .Display(True)
                End With
            Catch
            End Try
        Catch ex As System.Exception
            Debug.Print(ex.StackTrace)
            Log.LogData(ex)
        End Try
    End Sub

    'reading contacts functions

    Public Sub AccessContacts(ByVal findLastName As String)
        Try


            ' Opens every contact whose last name contains findLastName, case-sensitively, and
            ' reports the count. The loop variable is typed ContactItem, so any other item type in
            ' the folder raises an error that ends the search with a message box.
            Dim myFolder As MAPIFolder = Application.ActiveExplorer.Session.GetDefaultFolder(OlDefaultFolders.olFolderContacts)
            Dim myItems As Items = myFolder.Items
            Dim i As Integer = 0
            For Each myContact As ContactItem In myItems
                If (myContact.LastName.Contains(findLastName)) Then
                    myContact.Display(False)
                    i = i + 1
                End If
            Next
            MsgBox("You have " & i & " contacts with last names that contain " & findLastName + ".", _
                vbOKOnly, Nothing)

        Catch e As System.Exception
            MsgBox(e.Message, vbOKOnly, Nothing)
            Exit Sub
        End Try

    End Sub

    'Shows how to search contacts by email address
    Public Sub SearchforEmail(ByVal partialAddress As String)
        ' Lists in one message box every contact whose first email address contains
        ' partialAddress, case-sensitively. Contacts without an email address are skipped, and the
        ' "none found" text is shown when nothing matches.
        Dim Contactstring As String = String.Empty
        Dim myfolder As MAPIFolder = Application.ActiveExplorer.Session.GetDefaultFolder(OlDefaultFolders.olFolderContacts)
        For Each myContact As ContactItem In myfolder.Items().OfType(Of ContactItem)()
            If (myContact.Email1Address IsNot Nothing) Then
                If (myContact.Email1Address.Contains(partialAddress)) Then

                    Contactstring = Contactstring & System.Convert.ToString("New contact") + myContact.FirstName + " " + myContact.LastName + " Email Address is " + myContact.Email1Address + ". " & vbLf
                End If
            End If
        Next
        If Contactstring.Length <= 0 Then
            Contactstring = "No Contacts were found."
        End If
        MsgBox(Contactstring)
    End Sub


#End Region

#Region " Events "


    Private Sub MOlUpdateForm_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByVal CancelDefault As Boolean)
        OlUpdateForm_Click(Ctrl, CancelDefault)
    End Sub

    Public Sub UpdateForm_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        MOlUpdateForm_Click(buttonControl, Cancel)
    End Sub


    ''' <summary>
    ''' The btn handlers match the Click delegate's ByRef Cancel signature and forward to the Ol
    ''' handlers, most of which take their cancel flag ByVal.
    ''' </summary>
    Public Sub btnBackup_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        OlBackupContacts_Click(buttonControl, Cancel)
    End Sub

    Public Sub btnContactsMaintenance_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        OlContactsMaintenance_Click(buttonControl, Cancel)
    End Sub

    Public Sub btnImport_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        OlImport_Click(buttonControl, Cancel)
    End Sub
    Public Sub btnDupeCheck_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)

    End Sub

    Public Sub btnAboutUs_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        OlAbout_Click(buttonControl, Cancel)
    End Sub


    Public Sub btnSearchInvalidEmails_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        OlSearchInvalidEmails_Click(buttonControl, Cancel)
    End Sub

    Public Sub btnOptions_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        Oloptions_Click(buttonControl, Cancel)
    End Sub

    Public Sub btnSMTPSettings_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        OlSMTPSettings_Click(buttonControl, Cancel)
    End Sub

    ''' <summary>
    ''' Register shares About's handler, which picks the register window's mode from the trial
    ''' state.
    ''' </summary>
    Public Sub btnRegister_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        OlAbout_Click(buttonControl, Cancel)
    End Sub

    Public Sub btnHelp_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        OlHelp_Click(buttonControl, Cancel)
    End Sub

    Public Sub btnSupport_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        OlSupport_Click(buttonControl, Cancel)
    End Sub

    Private Sub ThisAddIn_Shutdown() Handles Me.Shutdown
        ' Note: Outlook no longer raises this event. If you have code that
        '    must run when Outlook shuts down, see http://go.microsoft.com/fwlink/?LinkId=506785
    End Sub

    ''' <summary>
    ''' Calls modifyUpdaterForm, late-bound, on the contacts window when it is open and on every
    ''' window in gUpdaterCollection. After OlExp_Close that collection is Nothing, and the
    ''' resulting error is only logged.
    ''' </summary>
    Public Sub UpdateForm()
        Try
            If Not frmcontacts Is Nothing Then
                frmcontacts.modifyUpdaterForm()
            End If
            For Each i As Object In gUpdaterCollection
                i.modifyUpdaterForm
            Next

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

    Private Sub MOlContactsMaintenance_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)

        Call OlContactsMaintenance_Click(buttonControl, Cancel)

    End Sub

    ''' <summary>
    ''' Opens a mail window to support with the version in the subject and a prompt in the body;
    ''' unlike most handlers, it runs even while MBOLFIRST is set.
    ''' </summary>
    Private Sub OlSupport_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        Try

            Dim subject As String = "contactsclinic V" & ModCommon.GetVersionMajorNumber() & "." & ModCommon.GetVersionMinorNumber() & "." & GetVersionRevisionNumber() & " - Bug report / Suggestion"

            Dim msg As String = "Your Operating system and Microsoft Outlook Version :"

            Dim m As New MAPI
            m.AddRecipientTo(" info@vendor.example")
            m.SendMailPopup(subject, msg)

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the contacts window once, and while it is open later clicks only bring it forward.
    ''' contactsformclosed clears frmcontacts, so the next click creates a new window.
    ''' </summary>
    Private Sub OlUpdateForm_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        Try

            If MBOLFIRST Then
                Exit Sub
            End If
            If frmcontacts Is Nothing Then
                frmcontacts = New Contacts()
                AddHandler frmcontacts.FormClosed, New System.Windows.Forms.FormClosedEventHandler(AddressOf contactsformclosed)
                frmcontacts.Show()
                frmcontacts.BringToFront()
            Else
                frmcontacts.BringToFront()
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens a new welcome window on each click, with the don't-show box hidden and Tag set to "Y",
    ''' and raises it above other windows.
    ''' </summary>
    Private Sub OlFlashScreen_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        Try

            If MBOLFIRST Then
                Exit Sub
            End If
            Dim fwelcome As New Welcome()
            fwelcome.ChkDontShow.Visible = False
            fwelcome.Tag = "Y"
            fwelcome.Show()
            fwelcome.BringToFront()
            MakeWindowTop(fwelcome.Handle)
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Needs a mail folder and at least one selected item; it shows the count in the status caption
    ''' and opens SwipeProcess with False. It shares frmSwipeProcess with Swipe Mails, so while
    ''' either swipe window is open the click only brings it forward, in the mode it was opened
    ''' with.
    ''' </summary>
    Private Sub OlSwipeFolder_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        Try

            If MBOLFIRST Then Exit Sub
            If OlExp.CurrentFolder.DefaultItemType <> OlItemType.olMailItem Then Exit Sub
            If OlExp.Selection.Count = 0 Then Exit Sub
            SetCaptionString("Selected Emails : " & OlExp.Selection.Count)
            If frmSwipeProcess Is Nothing Then
                frmSwipeProcess = New SwipeProcess(False)
                AddHandler frmSwipeProcess.FormClosed, New System.Windows.Forms.FormClosedEventHandler(AddressOf swipeprocessformclosed)
                frmSwipeProcess.Show()
            Else
                frmSwipeProcess.BringToFront()
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Same checks and shared window as Swipe Folder, but a new window is opened with True.
    ''' </summary>
    Private Sub OlSwipeSelected_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        Try

            If MBOLFIRST Then Exit Sub
            If OlExp.CurrentFolder.DefaultItemType <> OlItemType.olMailItem Then Exit Sub
            If OlExp.Selection.Count = 0 Then Exit Sub
            SetCaptionString("Selected Emails : " & OlExp.Selection.Count)
            If frmSwipeProcess Is Nothing Then
                frmSwipeProcess = New SwipeProcess(True)
                AddHandler frmSwipeProcess.FormClosed, New System.Windows.Forms.FormClosedEventHandler(AddressOf swipeprocessformclosed)
                frmSwipeProcess.Show()
            Else
                frmSwipeProcess.BringToFront()
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens Process with "BOUNCED". It shares frmprocess with Process Updates, so while either
    ''' window is open the other button only brings it forward without changing its mode.
    ''' </summary>
    Private Sub OlProcessUndeliverd_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        Try

            If MBOLFIRST Then
                Exit Sub
            End If
            If frmprocess Is Nothing Then
                frmprocess = New ContactsClinic.Process("BOUNCED")
                AddHandler frmprocess.FormClosed, New System.Windows.Forms.FormClosedEventHandler(AddressOf processformclosed)
                frmprocess.Show()
                frmprocess.BringToFront()
            Else
                frmprocess.BringToFront()
            End If

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens Process with no argument, sharing frmprocess with the bounced-mail handler.
    ''' </summary>
    Private Sub OlProcessUpdate_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        Try

            If MBOLFIRST Then
                Exit Sub
            End If
            If frmprocess Is Nothing Then
                frmprocess = New ContactsClinic.Process
                AddHandler frmprocess.FormClosed, New System.Windows.Forms.FormClosedEventHandler(AddressOf processformclosed)
                frmprocess.Show()
                frmprocess.BringToFront()
            Else
                frmprocess.BringToFront()
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Each closed handler only clears its field, so the next click creates a fresh window.
    ''' </summary>
    Private Sub processformclosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Try
            frmprocess = Nothing
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub swipeprocessformclosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Try
            frmSwipeProcess = Nothing
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub contactsformclosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Try
            frmcontacts = Nothing
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Sets the status button caption, then shrinks its width by one and restores it, which makes
    ''' the bar lay the button out again for the new text. A blink that is still running replaces
    ''' this caption on its next tick.
    ''' </summary>
    Public Sub SetCaptionString(ByVal str As String)
        Try
            OlClinicStatus.Caption = str
            OlClinicStatus.Width = OlClinicStatus.Width - 1
            OlClinicStatus.Width = OlClinicStatus.Width + 1
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub SMTPSettingsformclosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Try
            frmSMTPSettings = Nothing
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub InvalidMailsformclosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Try
            frmInvalidMails = Nothing
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub Backupformclosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Try
            frmBackup = Nothing
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub Assistantformclosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Try
            frmAssistant = Nothing
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub MassImportformclosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        Try
            frmMassImport = Nothing
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub MOlHelp_Click(ByVal buttonControl As Microsoft.Office.Core.CommandBarButton, ByRef Cancel As Boolean)
        OlHelp_Click(buttonControl, Cancel)
    End Sub
    Private Sub MOlOptions_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByVal CancelDefault As Boolean)

        Oloptions_Click(Ctrl, CancelDefault)
    End Sub

    ''' <summary>
    ''' Opens the help file from the application folder; Process.Start hands the .chm path to the
    ''' shell's default program.
    ''' </summary>
    Private Sub OlHelp_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByVal Cancel As Boolean)

        Try
            If MBOLFIRST Then
                Exit Sub
            End If
            Dim str As String = GetApplicationPath() & "\ContactsClinicHelp.chm"
            System.Diagnostics.Process.Start(str)
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the shared options window created in AddInStartUp and brings it forward.
    ''' </summary>
    Private Sub Oloptions_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByVal CancelDefault As Boolean)

        Try
            If MBOLFIRST Then
                Exit Sub
            End If
            frmEmailId.Show()
            frmEmailId.BringToFront()
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Passes 2 to Suparam during a trial and 1 otherwise.
    ''' </summary>
    Private Sub OlAbout_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByVal CancelDefault As Boolean)

        Try
            If MBOLFIRST Then
                Exit Sub
            End If
            If GBOLTRL Then
                Call ShowFrmRegister(2)
            Else

                Call ShowFrmRegister(1)
            End If

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new register window on each call; it is not tracked in a field, so several can be
    ''' open at once.
    ''' </summary>
    Private Sub ShowFrmRegister(ByVal code As Integer)
        Try

            Dim fRegister As New Register
            fRegister.Suparam(code)
            fRegister.Show()
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub OlSMTPSettings_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByVal CancelDefault As Boolean)
        ShowSMTPSettings()
    End Sub
    ''' <summary>
    ''' Does the same folder setup as GetContactsClinicFolderPath without returning the path, then
    ''' calls RegistryHelper.WebBrowserVersionEmulation.
    ''' </summary>
    Public Sub SetContactsClinicFolderPath1()

        Try
            Dim appData As String
            appData = KnownFolders.GetPath(KnownFolder.RoamingAppData)
            FILE_PATH = System.IO.Path.Combine(appData, PRODUCT_NAME)
            CreateDir(FILE_PATH)

            RegistryHelper.WebBrowserVersionEmulation()

        Catch ex As System.Exception
            Log.LogData(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Public, so other code can open the SMTP window; it keeps one instance like the other windows
    ''' and does nothing while MBOLFIRST is set.
    ''' </summary>
    Public Sub ShowSMTPSettings()
        Try
            If MBOLFIRST Then
                Exit Sub
            End If
            If frmSMTPSettings Is Nothing Then
                frmSMTPSettings = New SMTPSettings
                AddHandler frmSMTPSettings.FormClosed, New System.Windows.Forms.FormClosedEventHandler(AddressOf SMTPSettingsformclosed)
                frmSMTPSettings.Show()
            Else
                frmSMTPSettings.BringToFront()
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Stores the text in the shared captionStr and starts the timer. A call made while a blink is
    ''' running changes the text but continues the current tick count.
    ''' </summary>
    Public Sub BlinkStatus(ByVal pCaption As String)

        Try
            captionStr = pCaption
            TmrBlink.Enabled = True
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Blink state kept between ticks: blinkCnt counts ticks up to 15, and blank tells whether the
    ''' next tick clears the caption.
    ''' </summary>
    Dim blinkCnt As Integer
    Dim blank As Boolean
    ''' <summary>
    ''' Alternates the caption between captionStr and empty on each 600 ms tick. Starting from blank
    ''' False, odd ticks show the text and even ticks clear it. After the 15th tick, about 9
    ''' seconds, the timer stops; the caption is then cleared for a days-remaining message and left
    ''' showing otherwise.
    ''' </summary>
    Private Sub TmrBlink_Tick(sender As Object, e As EventArgs)
        Try
            If blank Then
                ModCommon.OlClinicStatus.Caption = ""
                blank = False
            Else
                ModCommon.OlClinicStatus.Caption = captionStr
                blank = True
            End If
            blinkCnt = blinkCnt + 1
            ' blank is not reset here. It is True after 15 ticks, so the next blink starts on an
            ' empty caption.
            If blinkCnt >= 15 Then
                blinkCnt = 0
                TmrBlink.Enabled = False
                ' Contains is case-sensitive, unlike the InStr checks in this class.
                If captionStr.Contains("days Remaining...") Then
                    ModCommon.OlClinicStatus.Caption = ""
                Else
                    ModCommon.OlClinicStatus.Caption = captionStr
                End If

            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Backup, Search Invalid Emails, Import and Contacts Maintenance all follow the same
    ''' single-window pattern, each with its own field and closed handler.
    ''' </summary>
    Private Sub OlBackupContacts_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByVal CancelDefault As Boolean)

        Try
            If MBOLFIRST Then
                Exit Sub
            End If
            If frmBackup Is Nothing Then
                frmBackup = New Backup
                AddHandler frmBackup.FormClosed, New System.Windows.Forms.FormClosedEventHandler(AddressOf Backupformclosed)
                frmBackup.Show()
            Else
                frmBackup.BringToFront()
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub



    Private Sub OlSearchInvalidEmails_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByVal CancelDefault As Boolean)

        Try
            If MBOLFIRST Then
                Exit Sub
            End If
            If frmInvalidMails Is Nothing Then
                frmInvalidMails = New InvalidMails
                AddHandler frmInvalidMails.FormClosed, New System.Windows.Forms.FormClosedEventHandler(AddressOf InvalidMailsformclosed)
                frmInvalidMails.Show()
            Else
                frmInvalidMails.BringToFront()
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try

    End Sub
    Private Sub OlImport_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByVal CancelDefault As Boolean)
        Try
            If MBOLFIRST Then
                Exit Sub
            End If

            If frmMassImport Is Nothing Then
                frmMassImport = New Import
                AddHandler frmMassImport.FormClosed, New System.Windows.Forms.FormClosedEventHandler(AddressOf MassImportformclosed)
                frmMassImport.Show()
            Else
                frmMassImport.BringToFront()
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    Private Sub OlContactsMaintenance_Click(ByVal Ctrl As Microsoft.Office.Core.CommandBarButton, ByVal CancelDefault As Boolean)

        Try
            If MBOLFIRST Then
                Exit Sub
            End If
            If frmAssistant Is Nothing Then
                frmAssistant = New Assistant
                AddHandler frmAssistant.FormClosed, New System.Windows.Forms.FormClosedEventHandler(AddressOf Assistantformclosed)
                frmAssistant.Show()
            Else
                frmAssistant.BringToFront()
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the product website when the caption contains "days" or the product name, during a
    ''' trial, or when expired; otherwise the click does nothing. InStr returns a position, and Or
    ''' on those numbers is non-zero when any test matched. Option Compare Text makes the text
    ''' checks ignore case.
    ''' </summary>
    Private Sub OlClinicStatus1_Click(ByVal Ctrl As CommandBarButton, ByVal CancelDefault As Boolean)
        Try
            If InStr(1, OlClinicStatus1.Caption, "days") Or InStr(1, OlClinicStatus1.Caption, "ContactsClinic") Or GBOLTRL = True Or GBOLEXPIRED = True Then
                Call OpenWebsite("http://www.vendor.example/contactsclinic")
            End If
        Catch ex As System.Exception
            Log.LogData(ex)
        End Try
    End Sub

#End Region

End Class
