Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml.Linq
Imports contactsclinic
Imports Outlook = Microsoft.Office.Interop.Outlook

Public Class SwipeTests
    ' Inbox: bob is a known contact, ann the person's own address (stored upper-cased by Options),
    ' carol comes twice, frank's body repeats his own address, junk.com is a swipe filter.
    Private Const Mailbox As String = "<Mailbox UserName=""Ann Lee"" UserAddress=""ann@example.com""><Store Name=""Personal Folders"">" &
        "<Folder Name=""Inbox"" DefaultFolder=""Inbox"" DefaultItemType=""olMailItem"">" &
        "<Item Class=""IPM.Note"" Subject=""One"" Body=""Write to dave@new.com, spam@junk.com or erin@new.com."" SenderName=""Bob Ray"" SenderEmailAddress=""bob@known.com"">" &
        "<Recipient Type=""olTo"" Name=""Ann Lee"" Address=""ann@example.com"" /><Recipient Type=""olCC"" Name=""Carol New"" Address=""carol@new.com"" /></Item>" &
        "<Item Class=""IPM.Note"" Subject=""Two"" Body=""From frank@new.com"" SenderName=""Frank New"" SenderEmailAddress=""frank@new.com"">" &
        "<Recipient Type=""olTo"" Name=""Ann"" Address=""Ann@Example.com"" /><Recipient Type=""olTo"" Name=""George"" Address=""george@new.com"" /><Recipient Type=""olCC"" Name=""Bob Ray"" Address=""bob@known.com"" /></Item>" &
        "<Item Class=""IPM.Note"" Subject=""Three"" Body=""Hi carol@new.com"" SenderName=""Helen New"" SenderEmailAddress=""helen@new.com""><Recipient Type=""olTo"" Name=""Ivan New"" Address=""ivan@new.com"" /></Item>" &
        "</Folder><Folder Name=""Outbox"" DefaultFolder=""Outbox"" DefaultItemType=""olMailItem"" />" &
        "<Folder Name=""Contacts"" DefaultFolder=""Contacts"" DefaultItemType=""olContactItem""><Item Class=""IPM.Contact"" FullName=""Bob Ray"" Email1Address=""bob@known.com"" /></Folder>" &
        "</Store></Mailbox>"

    ''' <summary>The add-in started with its contacts cache (bob) and own address (ann) set through
    ''' the code's own paths, the given Inbox mails selected.</summary>
    Private Shared Function StartAndSelect(ByVal pItems As Integer(), Optional ByVal pOptions As Dictionary(Of String, String) = Nothing) As AddInHost
        Dim host As New AddInHost(Mailbox, pOptions)
        AddInHost.Pump(5000, Function() GSTRCONTS IsNot Nothing AndAlso GSTRCONTS.Contains("bob@known.com"))
        frmemailid = New Emailid
        File.WriteAllText(FILE_PATH & "/sm006.dat", "JUNK.COM" & vbCrLf)
        frmemailid.EmailLoad()
        File.WriteAllText(FILE_PATH & "/SM009.dat", "bob@known.com" & vbCrLf)
        frmemailid.LoadEmailsFromFile()
        Ctl(Of TextBox)(frmemailid, "txtEmail").Text = "ann@example.com"
        Handler(frmemailid, "lblAddOwn_Click")
        Dim explorer As Outlook.Explorer = host.App.ActiveExplorer()
        For Each i In pItems
            explorer.AddToSelection(explorer.CurrentFolder.Items(i))
        Next
        Return host
    End Function

    ''' <summary>The swiped frame once shown, as "sort key address" lines in grid order.</summary>
    Private Shared Function Swiped() As List(Of String)
        AddInHost.Pump(5000, Function() AddInHost.OpenForm(Of Contacts)() IsNot Nothing AndAlso AddInHost.OpenForm(Of Contacts)().Visible)
        Return Ctl(Of DataGridView)(AddInHost.OpenForm(Of Contacts)(), "dgvSwiped").Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(3).Value & " " & r.Cells(1).Value)).ToList()
    End Function

    <Fact>
    Public Sub SwipeMailsListsTheNewAddressesOfTheSelectedMailsUnderTheirGroups()
        Dim host = StartAndSelect({1, 2})
        ' The start's trial blink would overwrite the swipe's caption at its next tick.
        AddInHost.StopBlink(host.AddIn)
        host.Click("Swipe Mails")
        Assert.Equal({"AF From Field(1)", "AFS frank@new.com", "BT To Field(1)", "BTS george@new.com", "CC CC Field(1)", "CCS carol@new.com", "DM Mail Content(2)"}, Swiped().Take(7))
        Assert.Equal({"DMS dave@new.com", "DMS erin@new.com"}, Swiped().Skip(7).OrderBy(Function(s) s))
        Assert.Equal("Swiped Email IDs : 5", OlClinicStatus.Caption)
    End Sub

    <Fact>
    Public Sub SwipeFolderListsTheWholeFolderAndNothingOpensWithoutASelection()
        Dim host = StartAndSelect({})
        host.Click("Swipe Folder", pMenu:=True)
        host.Click("Swipe Mails", pMenu:=True)
        Assert.Empty(Application.OpenForms.OfType(Of SwipeProcess)())
        host.App.ActiveExplorer().AddToSelection(host.App.ActiveExplorer().CurrentFolder.Items(3))
        host.Click("Swipe Folder", pMenu:=True)
        Dim rows = Swiped()
        Assert.Equal({"AFS frank@new.com", "AFS helen@new.com", "BTS george@new.com", "BTS ivan@new.com", "CCS carol@new.com", "DMS dave@new.com", "DMS erin@new.com"}, rows.Where(Function(r) r.Split(" "c)(0).Length = 3).OrderBy(Function(s) s))
    End Sub

    <Fact>
    Public Sub TickedAddressesBecomeContactsOfFolder2AndCountForTheTrial()
        StartAndSelect({1, 2}).Click("Swipe Mails")
        Swiped()
        Dim form = AddInHost.OpenForm(Of Contacts)()
        Untick(form, "frank@new.com")
        RaiseClick(Ctl(Of Control)(form, "lblContacts4"))
        Dim mailbox = XDocument.Load(Environment.GetEnvironmentVariable("OUTLOOK_STUB_MAILBOX"))
        Dim stored = mailbox.Descendants("Email1Address").Select(Function(x) x.Value).OrderBy(Function(s) s)
        Assert.Equal({"bob@known.com", "carol@new.com", "dave@new.com", "erin@new.com", "george@new.com"}, stored)
        Assert.Equal("Finish", Ctl(Of Control)(form, "lblSend4").Text)
        Assert.Equal(4, CInt(ConfigOpt.GetOption("A")))
        Assert.Contains("carol@new.com", GSTRCONTS)
    End Sub

    <Fact>
    Public Sub TheTrialCounterAtFifteenAddsNoContact()
        StartAndSelect({1}, New Dictionary(Of String, String) From {{"A", "15"}}).Click("Swipe Mails")
        Swiped()
        Dim form = AddInHost.OpenForm(Of Contacts)()
        RaiseClick(Ctl(Of Control)(form, "lblContacts4"))
        Assert.Single(XDocument.Load(Environment.GetEnvironmentVariable("OUTLOOK_STUB_MAILBOX")).Descendants("Email1Address"))
        Assert.True(Ctl(Of Control)(form, "pnlTrial").Visible)
    End Sub

    <Fact>
    Public Sub Folder1SendsEachSwipedContactTheUpdateForm()
        Dim host = StartAndSelect({1})
        ' carol is already a contact that the cache does not know yet: she keeps her EntryID.
        Dim carol As Outlook.ContactItem = host.App.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts).Items.Add(Outlook.OlItemType.olContactItem)
        carol.Email1Address = "carol@new.com" : carol.Save()
        host.Click("Swipe Mails")
        Swiped()
        Dim form = AddInHost.OpenForm(Of Contacts)()
        RaiseClick(Ctl(Of Control)(form, "lblContacts2"))
        Ctl(Of CheckBox)(form, "chkFirstName").Checked = True
        RaiseClick(Ctl(Of Control)(form, "lblNext8"))
        Assert.Equal(3, Ctl(Of ComboBox)(form, "cboEntryId").Items.Count)
        Handler(form, "lblsend1_Click")
        Dim outbox = host.App.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderOutbox).Items.Cast(Of Outlook.MailItem)()
        Assert.Equal({"carol@new.com", "dave@new.com", "erin@new.com"}, outbox.Select(Function(m) m.To).OrderBy(Function(s) s))
        Assert.Contains(carol.EntryID, Ctl(Of ComboBox)(form, "cboEntryId").Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub TheBrowserTextEntryRunsItsTrialCheckAndListsTheNewAddresses()
        Dim host As New AddInHost(Mailbox)
        ' The lists as Options and an earlier browser run wrote them; the options of a first run, counter A used up.
        File.WriteAllText(FILE_PATH & "/sm003.dat", "INFO@SHOP.COM" & vbCrLf)
        File.WriteAllText(FILE_PATH & "/sm006.dat", "SALES@" & vbCrLf)
        File.WriteAllText(FILE_PATH & "/SM009.dat", "bob@known.com" & vbCrLf)
        File.WriteAllText(FILE_PATH & "/sm012.dat", "old@web.org" & vbCrLf)
        ConfigOpt.SetOption("Fawoms", "") : ConfigOpt.SetOption("Lawoms", "") : ConfigOpt.SetOption("A", "15") : ConfigOpt.Store()
        FILE_PATH = Nothing
        Try
            Dim entry As New SwipeProcess("Mail|info@shop.com|sales@shop.com|bob@known.com|old@web.org|new@web.org,|new@web.org|z@web.org>D>")
            entry.Show()
            Assert.Equal({"new@web.org", "z@web.org"}, Swiped().Select(Function(r) r.Substring(4)).OrderBy(Function(s) s))
            ConfigOpt.Initialize(FILE_PATH & "/ContactsClinic.cfg")
            Assert.NotEqual("", ConfigOpt.GetOption("Fawoms"))
            RaiseClick(Ctl(Of Control)(AddInHost.OpenForm(Of Contacts)(), "lblContacts4"))
            Assert.Single(XDocument.Load(host.MailboxPath).Descendants("Email1Address"))
        Finally
            GBOLFROMIE = False : frmcontacts = Nothing : frmswipemail = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub SwipemailExeAttachesToTheStandInAndStartsTheTrial()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "cc-swipemail-" & Guid.NewGuid().ToString("N"))
        Dim info As New Diagnostics.ProcessStartInfo(Path.GetFullPath(New Uri(GetType(SwipeTests).Assembly.CodeBase).LocalPath & "/../../../bin/swipemail.exe"), "a@b.org") With {.UseShellExecute = False}
        info.EnvironmentVariables("XDG_CONFIG_HOME") = dir
        info.EnvironmentVariables("OUTLOOK_STUB_MAILBOX") = Path.Combine(dir, "mailbox.xml")
        Using run = Diagnostics.Process.Start(info)
            Dim cfg As String = Path.Combine(dir, "ContactsClinic", "ContactsClinic.cfg")
            AddInHost.Pump(15000, Function() File.Exists(cfg) AndAlso File.ReadAllText(cfg).Contains("Fawoms"))
            run.Kill()
            Assert.Contains("Lawoms", File.ReadAllText(cfg))
            Assert.True(File.Exists(Path.Combine(dir, "mailbox.xml")))
        End Using
    End Sub

    Private Shared Sub Untick(ByVal pForm As Form, ByVal pAddress As String)
        For Each r As DataGridViewRow In Ctl(Of DataGridView)(pForm, "dgvSwiped").Rows
            If CStr(r.Cells(1).Value) = pAddress Then r.Cells(0).Value = "0"
        Next
    End Sub

    Private Shared Sub RaiseClick(ByVal pControl As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pControl, {EventArgs.Empty})
        AddInHost.Pump(300)
    End Sub

    Private Shared Sub Handler(ByVal pForm As Form, ByVal pName As String)
        pForm.GetType().GetMethod(pName, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pForm, {Nothing, EventArgs.Empty})
        AddInHost.Pump(300)
    End Sub

    Private Shared Function Ctl(Of T As Control)(ByVal pForm As Form, ByVal pName As String) As T
        Return DirectCast(pForm.Controls.Find(pName, True)(0), T)
    End Function
End Class
