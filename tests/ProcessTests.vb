Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml.Linq

''' <summary>Process Updates (replies to the update form) and Process Bounced Mails.</summary>
Public Class ProcessTests
    Private Shared ReadOnly Fields As String() = Split("FirstName|MiddleName|LastName|CompanyName|Business-Address|Business-City|Business-Zip|Business-State|Business-Country|Business-Phone|Business-Fax|EmailAddress1|EmailAddress2|Mobile|WebPage|Home-Address|Home-City|Home-State|Home-Zip|Home-Country|Home-Phone|Home-Fax|Job-Title|Other-Address|Other-City|Other-Zip|Other-State|Other-Country|Other-Phone|Other-Fax", "|")
    ' The Update window's box for each field, in the same order.
    Private Shared ReadOnly Boxes As String() = Split("txtFname txtMName txtLName txtcomp txtBAddr txtBCity txtBZip txtBState cboBCountry txtBPhone txtBFax txtEAddr1 txtEAddr2 txtMobile txtWPage txthAddress txthCity txthState txthZip cbohCountry txthPhone txthFax txtJobTitle txtOAddr txtOCity txtOZip txtOState cboOCountry txtOPhone txtOFax")
    Private Const BobId As String = "00B0B0000000000000000000000000001"
    Private Const CarolId As String = "00CA00000000000000000000000000002"
    Private Const GoneId As String = "00DEAD000000000000000000000000003"

    ''' <summary>A reply to the wizard's plain-text form: "Label: value" lines, then "Entry-ID: [[id]]".</summary>
    Private Shared Function Reply(ByVal pId As String, ByVal pValues As Dictionary(Of String, String), Optional ByVal pLabels As String() = Nothing) As String
        Dim text As String = "Here you are." & vbCrLf & "-----Original Message-----" & vbCrLf
        For i = 0 To 29
            Dim v As String = ""
            pValues.TryGetValue(Fields(i), v)
            text &= If(pLabels, Fields)(i) & ": " & v & vbCrLf
        Next
        Return Mail("RE: Contacts Auto-Update Form", text & "Entry-ID: [[" & pId & "]]" & vbCrLf)
    End Function

    Private Shared Function Mail(ByVal pSubject As String, ByVal pBody As String, Optional ByVal pClass As String = "IPM.Note") As String
        Return New XElement("Item", New XAttribute("Class", pClass), New XElement("Subject", pSubject), New XElement("Body", pBody),
                            New XElement("ReceivedTime", "2025-03-01T10:30:00"), New XElement("Recipient", New XAttribute("Type", "olTo"), New XAttribute("Name", "Ann Lee"), New XAttribute("Address", "ann@example.com"))).ToString()
    End Function

    ''' <summary>Two stores: Bob in Contacts, Carol in the Archive store's Old Contacts.</summary>
    Private Shared Function Box(ByVal pInbox As String, Optional ByVal pMore As String = "") As String
        Return "<Mailbox UserName=""Ann Lee"" UserAddress=""ann@example.com""><Store Name=""Personal Folders"">" &
            "<Folder Name=""Inbox"" EntryID=""F1"" DefaultFolder=""Inbox"" DefaultItemType=""olMailItem"">" & pInbox & "<Folder Name=""Bounced"" EntryID=""F2"" /></Folder>" &
            "<Folder Name=""Outbox"" DefaultFolder=""Outbox"" DefaultItemType=""olMailItem"" /><Folder Name=""Sent Items"" DefaultFolder=""SentMail"" DefaultItemType=""olMailItem"" />" &
            "<Folder Name=""Deleted Items"" DefaultFolder=""DeletedItems"" DefaultItemType=""olMailItem"" /><Folder Name=""Drafts"" DefaultFolder=""Drafts"" DefaultItemType=""olMailItem"" />" &
            "<Folder Name=""Contacts"" DefaultFolder=""Contacts"" DefaultItemType=""olContactItem"">" &
            "<Item Class=""IPM.Contact"" EntryID=""" & BobId & """ FirstName=""Bob"" LastName=""Ray"" Email1Address=""bob@example.com"" MobileTelephoneNumber=""555-0100"" />" &
            "<Folder Name=""Friends"" EntryID=""F3"" /></Folder></Store>" &
            "<Store Name=""Archive""><Folder Name=""Old Contacts"" DefaultItemType=""olContactItem"">" &
            "<Item Class=""IPM.Contact"" EntryID=""" & CarolId & """ FirstName=""Carol"" Email1Address=""carol@example.com"" BusinessAddressCity=""Oldtown"" /></Folder></Store>" & pMore & "</Mailbox>"
    End Function

    Private Shared Function Ctl(Of T As Control)(ByVal pForm As Control, ByVal pName As String) As T
        Return DirectCast(pForm.Controls.Find(pName, True)(0), T)
    End Function

    Private Shared Sub Invoke(ByVal pForm As Object, ByVal pMethod As String, ByVal ParamArray pArgs As Object())
        pForm.GetType().GetMethod(pMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pForm, pArgs)
    End Sub

    ''' <summary>Answers every message box (Mono's MessageBoxForm) with Yes / OK.</summary>
    Private Shared Function AnswerYes() As Timer
        Dim tm As New Timer With {.Interval = 50}
        AddHandler tm.Tick, Sub()
                                For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible).ToList()
                                    f.DialogResult = If(f.Controls.Cast(Of Control)().Any(Function(c) c.Text = "Yes"), DialogResult.Yes, DialogResult.OK)
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    Private Shared Function Open(ByVal pHost As AddInHost, ByVal pCaption As String) As Process
        pHost.Click(pCaption)
        Dim p = AddInHost.OpenForm(Of Process)()
        Ctl(Of ComboBox)(p, "cbopref").SelectedIndex = 4
        Return p
    End Function

    Private Shared Function Folder(ByVal pHost As AddInHost, ByVal pName As String) As List(Of XElement)
        Return XDocument.Load(pHost.MailboxPath).Descendants("Folder").First(Function(f) f.Attribute("Name").Value = pName).Elements("Item").ToList()
    End Function

    Private Shared Function Value(ByVal pItem As XElement, ByVal pName As String) As String
        Return If(pItem.Element(pName)?.Value, pItem.Attribute(pName)?.Value)
    End Function

    <Fact>
    Public Sub ProcessUpdatesAppliesRepliesAndMakesTheMissingContactInTheChosenFolder()
        Dim inbox = Reply(GoneId, New Dictionary(Of String, String) From {{"FirstName", "Dan"}, {"EmailAddress1", "dan@example.com"}}) &
                    Reply("00E7E", New Dictionary(Of String, String) From {{"FirstName", "Eve"}}) &
                    Reply(CarolId, New Dictionary(Of String, String) From {{"Business-City", "Newtown"}}) &
                    Reply(BobId, New Dictionary(Of String, String) From {{"Mobile", "555-0199"}})
        ' Eve's contact was deleted: it lies in Deleted Items.
        Dim deleted = "<Folder Name=""Deleted Items"" DefaultFolder=""DeletedItems"" DefaultItemType=""olMailItem""><Item Class=""IPM.Contact"" EntryID=""00E7E"" FirstName=""Eva"" /></Folder>"
        Dim host As New AddInHost(Box(inbox).Replace("<Folder Name=""Deleted Items"" DefaultFolder=""DeletedItems"" DefaultItemType=""olMailItem"" />", deleted), New Dictionary(Of String, String) From {{"UnresolvedContact", "F3"}})
        Dim p = Open(host, "Process Updates")
        Dim shown As New List(Of String)
        Using AddInHost.OnShown(Of Update)(Sub(u)
                                     shown.Add(Ctl(Of Label)(u, "lblFolder").Text & ":" & Ctl(Of Label)(u, "lblhMobile").Font.Bold & Ctl(Of Label)(u, "lblhBCity").Font.Bold)
                                     Ctl(Of Button)(u, If(shown.Count = 1, "lblupdate", "lblupdateall")).PerformClick()
                                 End Sub)
            Ctl(Of Button)(p, "btnprocess3").PerformClick()
        End Using

        ' Bob's reply comes first (the newest item), then Carol's from the second store; Update All
        ' takes Eve's and Dan's without asking.
        Assert.Equal({"Contacts:TrueFalse", "Old Contacts:FalseTrue"}, shown)
        Dim bob = Folder(host, "Contacts").Single(Function(c) Value(c, "FirstName") = "Bob")
        Assert.Equal("555-0199", Value(bob, "MobileTelephoneNumber"))
        Assert.True(bob.Elements("UserProperty").Any(Function(u) u.Attribute("Name").Value = "Updated"))
        Assert.Equal("Newtown", Value(Folder(host, "Old Contacts").Single(), "BusinessAddressCity"))
        Assert.Equal({"Eve", "Dan"}, Folder(host, "Friends").Select(Function(c) Value(c, "FirstName")))
        Assert.Empty(Folder(host, "Inbox"))
        Assert.Equal({"Eva"}.Concat(Enumerable.Repeat("Processed by ContactsClinic", 4)), Folder(host, "Deleted Items").Select(Function(m) If(Value(m, "Subject"), Value(m, "FirstName"))))
    End Sub

    <Fact>
    Public Sub AReplyIsCutIntoTheThirtyFieldsUnderTheCustomNamesOfSm011()
        Dim labels = Fields.Select(Function(f) "My " & f).ToArray()
        Dim values = Fields.ToDictionary(Function(f) f, Function(f) "v-" & f.ToLower())
        Dim host As New AddInHost(Box(Reply(BobId, values, labels)))
        gFields = Nothing ' as on a new start: no field names loaded yet
        File.WriteAllText(Path.Combine(FILE_PATH, "sm011.dat"), String.Join("|", labels) & "|" & vbCrLf)
        Dim p = Open(host, "Process Updates")
        Dim read As String() = Nothing
        Using AddInHost.OnShown(Of Update)(Sub(u)
                                     read = Boxes.Select(Function(b) Ctl(Of Control)(u, b).Text).ToArray()
                                     Ctl(Of Button)(u, "lblskip").PerformClick()
                                 End Sub)
            Ctl(Of Button)(p, "btnprocess3").PerformClick()
        End Using

        Assert.Equal(Fields.Select(Function(f) values(f)).ToArray(), read)
        ' Skip leaves the reply and the contact as they were.
        Assert.Single(Folder(host, "Inbox"))
        Assert.Equal("555-0100", Value(Folder(host, "Contacts").Single(), "MobileTelephoneNumber"))
    End Sub

    <Fact>
    Public Sub AnEntryIdWithoutItsClosingBracketsEndsTheSearch()
        Dim host As New AddInHost(Box(""))
        Dim p As New Process()
        Dim find = Function(b As String) System.Threading.Tasks.Task.Run(Function() CStr(GetType(Process).GetMethod("GetValue", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(p, {"Entry-ID", b})))
        Dim open = find("x ]] Entry-ID: [[ " & BobId & vbCrLf)
        Assert.True(open.Wait(5000))
        Assert.Equal("", open.Result)
        Assert.Equal(BobId, find("x ]] Entry-ID: [[ [[" & BobId & "]]").Result)
        p.Dispose()
    End Sub

    <Fact>
    Public Sub TheSixteenthUpdateOfTheTrialIsRefused()
        Dim inbox = Reply(CarolId, New Dictionary(Of String, String) From {{"Business-City", "Newtown"}}) &
                    Reply(BobId, New Dictionary(Of String, String) From {{"Mobile", "555-0199"}})
        Dim host As New AddInHost(Box(inbox), New Dictionary(Of String, String) From {{"B", "14"}})
        Dim p = Open(host, "Process Updates")
        Using AddInHost.OnShown(Of Update)(Sub(u) Ctl(Of Button)(u, "lblupdateall").PerformClick())
            Ctl(Of Button)(p, "btnprocess3").PerformClick()
        End Using

        Assert.True(GBOLTRL)
        Assert.Equal("555-0199", Value(Folder(host, "Contacts").Single(), "MobileTelephoneNumber"))
        Assert.Equal("Oldtown", Value(Folder(host, "Old Contacts").Single(), "BusinessAddressCity"))
        Assert.Equal("15", Trim(ConfigOpt.GetOption("B")))
        Assert.True(Ctl(Of Panel)(p, "pnlTrial").Visible)
        Assert.Single(Folder(host, "Inbox"))
    End Sub

    <Fact>
    Public Sub CustomizedNamesSavedCancelledAndSavedAgainComeBackOnTheNextStart()
        Dim host As New AddInHost(Box(""))
        Dim us As New UpdaterSet
        us.Show()
        Ctl(Of DataGridView)(us, "dgvUpdater").Rows(0).Cells(1).Value = "Given Name"
        Invoke(us, "SaveUpdaterSettings")
        Invoke(us, "RollbackSettings")
        Invoke(us, "SaveUpdaterSettings")
        us.Dispose()
        Dim again As New UpdaterSet
        again.LoadUpdaterSettings()
        Assert.Equal({"Given Name"}.Concat(Fields.Skip(1)), Enumerable.Range(0, 30).Select(Function(i) again.GetFieldReference(i)))
    End Sub

    <Fact>
    Public Sub ProcessBouncedMailsListsTheContactsAndMovesThemAndTheirBounces()
        Dim inbox = Mail("Delivery Status Notification (Failure)", "The mailbox is full: carol@example.com") &
                    Mail("Undeliverable: Hello", "Delivery has failed to these recipients:" & vbCrLf & "bob@example.com" & vbCrLf & "Sent by ann@example.com") &
                    Mail("UNDELIVERABLE: Hi again", "Your message to bob@example.com could not be delivered.", "REPORT.IPM.Note.NDR") &
                    Mail("Mail delivery failed", "nobody@nowhere.example: unknown user") &
                    Mail("Lunch", "See you at noon, bob@example.com")
        Dim host As New AddInHost(Box(inbox), New Dictionary(Of String, String) From {{"BouncedFolder", "F2"}})
        File.WriteAllText(Path.Combine(FILE_PATH, "sm003.dat"), "ANN@EXAMPLE.COM" & vbCrLf)
        Ctl(Of Button)(Open(host, "Process Bounced Mails"), "btndelivered").PerformClick()
        AddInHost.Pump(3000, Function() AddInHost.OpenForm(Of Undelivered)()?.Visible)
        Dim u = AddInHost.OpenForm(Of Undelivered)()
        Dim rows = Ctl(Of DataGridView)(u, "dgvUndelivered").Rows.Cast(Of DataGridViewRow)().Where(Function(r) r.Tag IsNot Nothing).ToList()

        Assert.Equal({"bob@example.com:2:DM00002", "carol@example.com:1:MB00001"}, rows.Select(Function(r) r.Cells(1).Value & ":" & r.Cells(2).Value & ":" & r.Cells(11).Value))
        Assert.Equal("Unresolved Emails(1)", Ctl(Of Label)(u, "lblUnresolvedMails").Text)
        Assert.All(Folder(host, "Inbox"), Sub(m) Assert.Contains(m.Elements("UserProperty"), Function(x) x.Attribute("Name").Value = "Processed"))
        Using AnswerYes()
            Ctl(Of Button)(u, "lblOk").PerformClick()
            Invoke(u, "lblUnresolvedMails_Click", Nothing, EventArgs.Empty)
            Invoke(AddInHost.OpenForm(Of UnresolvedMails)(), "lblDoUnresolvedOp_Click", Nothing, EventArgs.Empty)
        End Using

        ' Carol's mailbox-full row starts unticked, so only Bob moves, with his two bounces.
        Assert.Equal("Bob", Value(Folder(host, "CC-Invalid Contacts").Single(), "FirstName"))
        Assert.Equal({"Undeliverable: Hello", "UNDELIVERABLE: Hi again"}, Folder(host, "CC-Undelivered emails").Select(Function(m) Value(m, "Subject")))
        Assert.Equal("Mail delivery failed", Value(Folder(host, "Bounced").Single(), "Subject"))
        Assert.Single(Folder(host, "Old Contacts"))
    End Sub

    <Fact>
    Public Sub UnresolvedBouncesAreListedOnePerMailAndAllMove()
        ' A store whose top folder holds contacts is searched too.
        Dim more = "<Store Name=""Address Book"" DefaultItemType=""olContactItem""><Item Class=""IPM.Contact"" FirstName=""Dora"" Email1Address=""dora@example.com"" /></Store>"
        Dim inbox = Mail("Undeliverable: one", "failed: nobody@nowhere.example") & Mail("Undeliverable: two", "failed: nobody@nowhere.example") &
                    Mail("Undeliverable: three", "failed: x1@nowhere.example and x2@nowhere.example") & Mail("Undeliverable: four", "failed: dora@example.com")
        Dim host As New AddInHost(Box(inbox, more))
        Ctl(Of Button)(Open(host, "Process Bounced Mails"), "btndelivered").PerformClick()
        AddInHost.Pump(3000, Function() AddInHost.OpenForm(Of Undelivered)()?.Visible)
        Dim u = AddInHost.OpenForm(Of Undelivered)()
        Assert.Contains(Ctl(Of DataGridView)(u, "dgvUndelivered").Rows.Cast(Of DataGridViewRow)(), Function(r) "dora@example.com".Equals(r.Cells(1).Value))
        Invoke(u, "lblUnresolvedMails_Click", Nothing, EventArgs.Empty)
        Dim um = AddInHost.OpenForm(Of UnresolvedMails)()
        Dim grid = Ctl(Of DataGridView)(um, "dgvUnresolvedEmails")

        Assert.Equal({"nobody@nowhere.example", "nobody@nowhere.example", "x2@nowhere.example, x1@nowhere.example"}, grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(2).Value))
        grid.Rows(2).Selected = True
        Invoke(um, "dgvUnresolvedEmails_CellDoubleClick", grid, New DataGridViewCellEventArgs(2, 2))
        Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(f) f.Text = "Undeliverable: three")
        Using AnswerYes()
            Invoke(um, "lblDoUnresolvedOp_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.Equal(3, Folder(host, "Deleted Items").Count)
        Assert.Equal("Unresolved Emails(0)", Ctl(Of Label)(u, "lblUnresolvedMails").Text)
    End Sub

    <Fact>
    Public Sub FoldersWithNothingToProcessSaySoAndEachWindowGivesItsButtonBack()
        Dim host As New AddInHost(Box(Mail("Lunch", "See you at noon")))
        Dim p = Open(host, "Process Updates")
        Dim picks = 0
        Using AddInHost.OnShown(Of Pick)(Sub(k)
                                   picks += 1
                                   Ctl(Of Button)(k, "lblCancel").PerformClick()
                               End Sub)
            Ctl(Of Button)(p, "btnBrowse").PerformClick()
            Ctl(Of Button)(p, "btnBrowse").PerformClick()
        End Using
        Assert.Equal(2, picks)
        Using AddInHost.OnShown(Of Pick)(Sub(k)
                                   Dim tree = Ctl(Of TreeView)(k, "trvFolders")
                                   tree.SelectedNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Inbox")
                                   Ctl(Of Button)(k, "lblOk").PerformClick()
                               End Sub)
            Ctl(Of Button)(p, "btnBrowse").PerformClick()
        End Using
        Assert.Equal("Inbox", Ctl(Of TextBox)(p, "Txtfolder").Text)
        Assert.Null(AddInHost.OpenForm(Of Pick)())
        Ctl(Of Button)(p, "btnprocess3").PerformClick()
        Assert.Equal("Process for Contacts Updates completed!", Ctl(Of Label)(p, "lblcompleted").Text)
        host.Button("Process Updates").Enabled = False
        host.Button("Process Bounced Mails").Enabled = False
        p.Close()
        Assert.True(host.Button("Process Updates").Enabled)
        Assert.False(host.Button("Process Bounced Mails").Enabled)

        host.Button("Process Bounced Mails").Enabled = True
        p = Open(host, "Process Bounced Mails")
        Ctl(Of Button)(p, "btndelivered").PerformClick()
        AddInHost.Pump(1000, Function() Ctl(Of Label)(p, "lblcompleted").Visible)
        Assert.Equal("No valid undelivered mail is found.", Ctl(Of Label)(p, "lblcompleted").Text)
        host.Button("Process Updates").Enabled = False
        host.Button("Process Bounced Mails").Enabled = False
        p.Close()
        Assert.True(host.Button("Process Bounced Mails").Enabled)
        Assert.False(host.Button("Process Updates").Enabled)
        Assert.Single(Folder(host, "Inbox"))
    End Sub
End Class
