Imports System.Reflection
Imports System.Windows.Forms
Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>Update Form / Contacts Maintenance: the contacts updater wizard.</summary>
Public Class WizardTests
    Private Shared Function Mailbox() As String
        Dim recent As String = Now.AddDays(-2).ToString("yyyy-MM-ddTHH:mm:ss")
        Return "<Mailbox UserName=""Ann Lee"" UserAddress=""ann@example.com""><Store Name=""Personal Folders"">" &
            "<Folder Name=""Outbox"" DefaultFolder=""Outbox"" DefaultItemType=""olMailItem"" />" &
            "<Folder Name=""Contacts"" DefaultFolder=""Contacts"" DefaultItemType=""olContactItem"">" &
            "<Item Class=""IPM.Contact"" FirstName=""Gina"" LastName=""Hall"" Email1Address=""gina@example.com"" CompanyName=""Hall Ltd"" HomeAddressState=""Yorks"" HomeAddressPostalCode=""LS1 4AB"" CreationTime=""2024-01-01T09:00:00"" LastModificationTime=""" & recent & """ />" &
            "<Item Class=""IPM.Contact"" FirstName=""Ivan"" LastName=""Jones"" Email1Address=""ivan@example.com"" CreationTime=""2024-02-02T09:00:00"" LastModificationTime=""2024-02-02T09:00:00"" />" &
            "<Item Class=""IPM.Contact"" FirstName=""Kate"" Email1Address=""kate@example.com"" CreationTime=""2024-03-03T09:00:00"" LastModificationTime=""" & recent & """ />" &
            "<Folder Name=""Old Friends"">" &
            "<Item Class=""IPM.Contact"" FirstName=""Carl"" LastName=""Dunn"" Email1Address=""carl@example.org"" CompanyName=""Dunn Inc"" CreationTime=""2015-01-01T09:00:00"" LastModificationTime=""2016-03-03T09:00:00"" />" &
            "<Item Class=""IPM.Contact"" FirstName=""Dora"" LastName=""Fox"" Email1Address=""dora@example.org"" CompanyName=""Fox plc"" CreationTime=""2015-01-01T09:00:00"" LastModificationTime=""2017-04-04T09:00:00"" />" &
            "<Item Class=""IPM.Contact"" FirstName=""Emil"" LastName=""Gray"" Email1Address=""emil@example.org"" CompanyName=""Gray AG"" CreationTime=""2015-01-01T09:00:00"" LastModificationTime=""" & recent & """ />" &
            "</Folder></Folder></Store></Mailbox>"
    End Function

    Private Shared Function Ctl(Of T As Control)(ByVal f As Form, ByVal name As String) As T
        Return DirectCast(f.Controls.Find(name, True).First(), T)
    End Function

    ''' <summary>Raises a control's event as a click on it would (OnClick, OnLinkClicked, ...).</summary>
    Private Shared Sub Raise(ByVal f As Form, ByVal name As String, Optional ByVal onEvent As String = "OnClick", Optional ByVal e As EventArgs = Nothing)
        Dim c As Control = Ctl(Of Control)(f, name)
        c.GetType().GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {If(e, EventArgs.Empty)})
        AddInHost.Pump(50)
    End Sub

    ''' <summary>Opens the wizard from the toolbar and ticks the Contacts folder (its sub-folder follows).</summary>
    Private Shared Function OpenWizard(ByVal host As AddInHost, Optional ByVal caption As String = "Update Form") As Contacts
        ' AddInHost disposes the last test's forms without closing them, so contactsformclosed never ran.
        If frmcontacts IsNot Nothing AndAlso frmcontacts.IsDisposed Then frmcontacts = Nothing
        host.Click(caption)
        Dim f As Contacts = AddInHost.OpenForm(Of Contacts)()
        Dim tree As TreeView = Ctl(Of TreeView)(f, "trvFolders")
        tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Contacts").Checked = True
        Return f
    End Function

    ''' <summary>From the contacts grid of a choice: tick every row, then Next through the field chooser.</summary>
    Private Shared Function RecipientsFromGrid(ByVal f As Contacts) As List(Of String)
        Raise(f, "lblSelect2")
        Raise(f, "lblNext6")
        Raise(f, "lblNext8")
        Return Recipients(f)
    End Function

    Private Shared Function Recipients(ByVal f As Contacts) As List(Of String)
        Return Ctl(Of ComboBox)(f, "cboTo").Items.Cast(Of Object)().Select(Function(o) CStr(o).Substring(CStr(o).IndexOf("\") + 1)).OrderBy(Function(s) s).ToList()
    End Function

    <Fact>
    Public Sub EachChoiceListsItsContactsAsRecipients()
        Dim host As New AddInHost(Mailbox())
        Dim f As Contacts = OpenWizard(host)
        ' All Folders lists the tree again, the sub-folder still under Contacts.
        Ctl(Of CheckBox)(f, "chkAllFolders").Checked = True
        Ctl(Of TreeView)(f, "trvFolders").Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Contacts").Checked = True
        Raise(f, "lblupdate1")
        Raise(f, "lblNext8")
        Assert.Equal({"carl@example.org", "dora@example.org", "emil@example.org", "gina@example.com", "ivan@example.com", "kate@example.com"}, Recipients(f))
        Assert.Equal("6 Contact(s) selected.", Ctl(Of Label)(f, "lblTotalcontacts").Text)

        f.Close()
        f = OpenWizard(host)
        Raise(f, "lblUpdate2")
        Dim grid As DataGridView = Ctl(Of DataGridView)(f, "dgvContacts")
        Assert.Equal(6, grid.RowCount)
        ' The not-updated link ticks the contacts never updated (only Ivan), and unticks again.
        Raise(f, "lblSelect3")
        Assert.Equal({"ivan@example.com"}, Ticked(grid))
        Raise(f, "lblSelect3")
        Assert.Empty(Ticked(grid))
        grid.Rows(0).Cells(1).Value = 1
        grid.Rows(4).Cells(1).Value = 1
        Raise(f, "lblNext6")
        Raise(f, "lblNext8")
        Assert.Equal({"dora@example.org", "gina@example.com"}, Recipients(f))
        Assert.Equal("2 Contact(s) selected.", Ctl(Of Label)(f, "lblTotalcontacts").Text)

        f.Close()
        f = OpenWizard(host)
        Raise(f, "lblUpdate3")
        Dim left As DataGridView = Ctl(Of DataGridView)(f, "dgvLeft")
        left.ClearSelection()
        left.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "CompanyName").Selected = True
        Raise(f, "lblAdd")
        Raise(f, "lblNext")
        grid = Ctl(Of DataGridView)(f, "dgvContacts")
        Assert.Equal(6, grid.RowCount)
        For Each row As DataGridViewRow In grid.Rows
            If CStr(row.Cells("CompanyName").Value) = "" Then row.Cells(1).Value = 1
        Next
        Raise(f, "lblNext6")
        Raise(f, "lblNext8")
        Assert.Equal({"ivan@example.com", "kate@example.com"}, Recipients(f))

        f.Close()
        f = OpenWizard(host)
        Raise(f, "lblUpdate4")
        Assert.Equal({"carl@example.org", "dora@example.org", "ivan@example.com"}, RecipientsFromGrid(f))

        f.Close()
        f = OpenWizard(host, "Contacts Maintenance")
        Assert.IsType(Of Assistant)(f)
        Raise(f, "lblUpdate5")
        Assert.Equal({"ivan@example.com"}, RecipientsFromGrid(f))
        ' Sent, then back to the choices in the same window: another choice with one row ticked
        ' by a click mails that row only.
        Raise(f, "lblsend1")
        Raise(f, "lblBack3")
        Raise(f, "lblBack8")
        Raise(f, "lblBack6")
        Raise(f, "lblUpdate4")
        grid = Ctl(Of DataGridView)(f, "dgvContacts")
        Dim dora As Integer = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(2).Value) = "dora@example.org").Index
        Raise(f, "dgvContacts", "OnCellClick", New DataGridViewCellEventArgs(1, dora))
        Raise(f, "lblNext6")
        Raise(f, "lblNext8")
        Assert.Equal({"dora@example.org"}, Recipients(f))
    End Sub

    <Fact>
    Public Sub BackToTheSameChoiceKeepsTheTicksAndAnotherChoiceOrFieldReloads()
        Dim f As Contacts = OpenWizard(New AddInHost(Mailbox()))
        Raise(f, "lblUpdate2")
        Dim grid As DataGridView = Ctl(Of DataGridView)(f, "dgvContacts")
        grid.Rows(4).Cells(1).Value = 1
        Dim one As String() = Ticked(grid)
        Raise(f, "lblBack6")
        Raise(f, "lblUpdate2")
        Assert.Equal(one, Ticked(grid))
        ' Updated-before in between lists its own three, then the first choice all six again.
        Raise(f, "lblBack6")
        Raise(f, "lblUpdate4")
        Assert.Equal(3, grid.RowCount)
        Raise(f, "lblBack6")
        Raise(f, "lblUpdate2")
        Assert.Equal(6, grid.RowCount)

        ' Chosen fields: the same field again keeps the ticks, a field swapped for another gets its column.
        Raise(f, "lblBack6")
        Raise(f, "lblUpdate3")
        Dim left As DataGridView = Ctl(Of DataGridView)(f, "dgvLeft")
        Dim right As DataGridView = Ctl(Of DataGridView)(f, "dgvRight")
        left.ClearSelection()
        left.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "CompanyName").Selected = True
        Raise(f, "lblAdd")
        Raise(f, "lblNext")
        grid.Rows(1).Cells(1).Value = 1
        one = Ticked(grid)
        Raise(f, "lblBack6")
        Raise(f, "lblNext")
        Assert.Equal(one, Ticked(grid))
        Raise(f, "lblBack6")
        right.Rows(0).Selected = True
        Raise(f, "lblRemove")
        left.ClearSelection()
        left.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "LastName").Selected = True
        Raise(f, "lblAdd")
        Raise(f, "lblNext")
        Assert.True(grid.Columns.Contains("LastName"))
        Assert.False(grid.Columns.Contains("CompanyName"))
    End Sub

    Private Shared Function Ticked(ByVal grid As DataGridView) As String()
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) CStr(r.Cells(1).Value) = "1").Select(Function(r) CStr(r.Cells(2).Value)).ToArray()
    End Function

    ''' <summary>Choice 1 up to the send page, with Home Zip ticked and the subject typed.</summary>
    Private Shared Function ToSendPage(ByVal host As AddInHost) As Contacts
        Dim f As Contacts = OpenWizard(host)
        Raise(f, "lblupdate1")
        Ctl(Of CheckBox)(f, "chkHomeZip").Checked = True
        Raise(f, "lblNext8")
        Ctl(Of TextBox)(f, "txtSubject").Text = "Please check, [[FirstName]]"
        Return f
    End Function

    Private Shared Function Preview(ByVal f As Contacts) As String
        Dim web As Control = Ctl(Of Control)(f, "WebPreview")
        Return CStr(web.GetType().GetProperty("DocumentText").GetValue(web))
    End Function

    <Fact>
    Public Sub PreviewShowsHeaderTheContactsFieldsEntryIdAndFooter()
        Dim host As New AddInHost(Mailbox())
        File.WriteAllText(Path.Combine(FILE_PATH, "sm004.dat"), "<b>Footer from file</b>")
        Dim f As Contacts = ToSendPage(host)
        Dim tabs As TabControl = Ctl(Of TabControl)(f, "TabSend")
        tabs.SelectedIndex = 1
        Raise(f, "lblVieww", "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
        Ctl(Of TextBox)(f, "txtsource").Text = "<body>Typed header</body>"
        Raise(f, "lblVieww", "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
        Assert.Equal("View Swipe Filter", Ctl(Of Button)(f, "lblView").Text)
        ' The footer's source view goes back to the footer's editor.
        Dim tabClick As New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)
        Ctl(Of TabControl)(f, "TabHead").SelectedIndex = 1
        Raise(f, "TabHead", "OnMouseClick", tabClick)
        Raise(f, "lblVieww", "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
        Assert.True(Ctl(Of Panel)(f, "pnlfootersource").Visible)
        Raise(f, "lblVieww", "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
        Assert.False(Ctl(Of Panel)(f, "pnlfootersource").Visible)
        Assert.True(Ctl(Of Panel)(f, "pnlfootersignature").Visible)
        Ctl(Of TabControl)(f, "TabHead").SelectedIndex = 0
        Raise(f, "TabHead", "OnMouseClick", tabClick)
        tabs.SelectedIndex = 2
        Assert.Contains("[[FirstName]]", Preview(f))
        Raise(f, "lblRecNext")
        Dim cboTo As ComboBox = Ctl(Of ComboBox)(f, "cboTo")
        Assert.Equal(0, cboTo.SelectedIndex)
        Raise(f, "lblRecNext")
        Raise(f, "lblRecPrevious")
        Assert.Equal(0, cboTo.SelectedIndex)
        Dim gina As Outlook.ContactItem = host.App.GetNamespace("MAPI").GetDefaultFolder(Outlook.OlDefaultFolders.olFolderContacts).Items.OfType(Of Outlook.ContactItem)().First(Function(c) c.FirstName = "Gina")
        cboTo.SelectedIndex = cboTo.Items.IndexOf("Contacts\gina@example.com")
        Dim body As String = Preview(f)
        For Each part In {"Typed header", "&nbsp;Gina", "&nbsp;Hall Ltd", "&nbsp;LS1 4AB", "Entry-ID", "[[" & gina.EntryID & "]]", "Footer from file"}
            Assert.Contains(part, body)
        Next
        Assert.DoesNotContain("Yorks", body)
        Assert.DoesNotContain("[[", body.Replace("[[" & gina.EntryID & "]]", ""))
    End Sub

    <Fact>
    Public Sub OutboxGetsOneMailPerRecipientOnEachSend()
        Dim host As New AddInHost(Mailbox())
        Dim f As Contacts = ToSendPage(host)
        Dim cboTo As ComboBox = Ctl(Of ComboBox)(f, "cboTo")
        cboTo.SelectedIndex = cboTo.Items.IndexOf("Old Friends\dora@example.org")
        Dim shown As String = Preview(f)
        Raise(f, "lblsend1")
        Assert.Equal("6 of 6 mails are successfully sent.", Ctl(Of Label)(f, "lblprocess").Text)
        Raise(f, "lblBack3")
        Raise(f, "lblNext8")
        Raise(f, "lblsend1")
        Assert.Equal("6 of 6 mails are successfully sent.", Ctl(Of Label)(f, "lblprocess").Text)
        Dim mails = host.App.GetNamespace("MAPI").GetDefaultFolder(Outlook.OlDefaultFolders.olFolderOutbox).Items.OfType(Of Outlook.MailItem)().ToList()
        Assert.Equal(12, mails.Count)
        Dim dora As Outlook.MailItem = mails.First(Function(m) m.To = "dora@example.org")
        Assert.Equal("Please check, Dora", dora.Subject)
        Assert.Equal(shown.TrimEnd(), dora.HTMLBody)
    End Sub

    ''' <summary>Types the server into the SMTP Settings window and presses OK, as a person would.</summary>
    Private Shared Sub SetSmtp(ByVal host As AddInHost, ByVal server As String, ByVal port As Integer)
        host.Click("SMTP Settings")
        Dim s As SMTPSettings = AddInHost.OpenForm(Of SMTPSettings)()
        Ctl(Of TextBox)(s, "txtemail").Text = "ann@example.com"
        Ctl(Of TextBox)(s, "txtsmtp").Text = server
        Ctl(Of TextBox)(s, "txtport").Text = CStr(port)
        Ctl(Of Button)(s, "btnok").PerformClick()
        AddInHost.Pump(100)
    End Sub

    ''' <summary>
    ''' aiosmtpd on 127.0.0.1 with STARTTLS (the wizard always asks for it) and a login that takes
    ''' any account. Mono's SmtpClient speaks TLS 1.0 only, which the server must allow.
    ''' </summary>
    Private Const SmtpServer As String = "import ssl, sys, time" & vbLf &
        "from aiosmtpd.controller import Controller" & vbLf &
        "from aiosmtpd.handlers import Mailbox" & vbLf &
        "from aiosmtpd.smtp import AuthResult" & vbLf &
        "ctx = ssl.SSLContext(ssl.PROTOCOL_TLS_SERVER)" & vbLf &
        "ctx.minimum_version = ssl.TLSVersion.TLSv1" & vbLf &
        "ctx.set_ciphers('DEFAULT:@SECLEVEL=0')" & vbLf &
        "ctx.load_cert_chain('cert.pem', 'key.pem')" & vbLf &
        "Controller(Mailbox('mail'), hostname='127.0.0.1', port=int(sys.argv[1]), tls_context=ctx, authenticator=lambda *a: AuthResult(success=True)).start()" & vbLf &
        "while True: time.sleep(1)"

    ''' <summary>Starts the server in a folder of its own; its mails land in dir/mail/new.</summary>
    Private Shared Function StartSmtpServer(ByVal dir As String, ByVal port As Integer) As Diagnostics.Process
        Directory.CreateDirectory(dir)
        Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("openssl", "req -x509 -newkey rsa:2048 -nodes -days 1 -subj /CN=127.0.0.1 -keyout key.pem -out cert.pem") With {.WorkingDirectory = dir, .UseShellExecute = False, .RedirectStandardError = True}).WaitForExit()
        Dim server = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("/usr/bin/python3", "-c """ & SmtpServer & """ " & port) With {.WorkingDirectory = dir, .UseShellExecute = False})
        AddInHost.Pump(10000, Function()
                                  Try
                                      Using c As New Net.Sockets.TcpClient("127.0.0.1", port)
                                      End Using
                                      Return True
                                  Catch ex As Exception
                                      Return False
                                  End Try
                              End Function)
        Return server
    End Function

    <Fact>
    Public Sub SmtpSendsEveryMailToTheServerOfTheSettingsAndNoneWithoutOne()
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim port As Integer = CType(listener.LocalEndpoint, Net.IPEndPoint).Port
        listener.Stop()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "cc-smtp-" & Guid.NewGuid().ToString("N"))
        Dim server As Diagnostics.Process = StartSmtpServer(dir, port)
        Net.ServicePointManager.ServerCertificateValidationCallback = Function(o, c, ch, err) True
        Try
            Dim host As New AddInHost(Mailbox())
            gSMTP = Nothing
            Dim f As Contacts = ToSendPage(host)
            Raise(f, "lblsend2")
            Assert.NotNull(AddInHost.OpenForm(Of SMTPSettings)())
            Assert.Equal("lblprocess", Ctl(Of Label)(f, "lblprocess").Text)

            SetSmtp(host, "127.0.0.1", port)
            Raise(f, "lblsend2")
            AddInHost.Pump(5000, Function() Ctl(Of Label)(f, "lblprocess").Text.Contains("successfully"))
            Assert.Equal("6 of 6 mails are successfully sent.", Ctl(Of Label)(f, "lblprocess").Text)
            Assert.Equal(6, Directory.GetFiles(Path.Combine(dir, "mail", "new")).Length)
            Assert.Equal("Send Update Form Via ContactsClinic SMTP.", Ctl(Of Label)(f, "lblSendMails").Text)
        Finally
            Net.ServicePointManager.ServerCertificateValidationCallback = Nothing
            server.Kill()
            server.WaitForExit()
            Directory.Delete(dir, True)
        End Try
    End Sub
End Class
