Imports System.Reflection
Imports System.Windows.Forms
Imports Outlook = Microsoft.Office.Interop.Outlook

''' <summary>The Options window (Emailid), Customize Contacts Fields (UpdaterSet) and SMTP Settings.</summary>
Public Class OptionsTests
    Private Const Mailbox As String =
        "<Mailbox UserName=""Ann Lee"" UserAddress=""ann@example.com""><Store Name=""Personal Folders"">" &
        "<Folder Name=""Inbox"" DefaultFolder=""Inbox"" DefaultItemType=""olMailItem"" />" &
        "<Folder Name=""Contacts"" DefaultFolder=""Contacts"" DefaultItemType=""olContactItem"">" &
        "<Item Class=""IPM.Contact"" FirstName=""Bob"" Email1Address=""bob@example.com"" Email2Address=""bob2@example.com"" />" &
        "<Item Class=""IPM.Contact"" FirstName=""Bobby"" Email1Address=""BOB@example.com"" />" &
        "<Item Class=""IPM.Contact"" FirstName=""Bad"" Email1Address=""not an address"" />" &
        "<Item Class=""IPM.DistList"" Subject=""List"" Email1Address=""list@example.com"" />" &
        "<Folder Name=""Friends""><Item Class=""IPM.Contact"" FirstName=""Cy"" Email1Address=""cy@example.com"" /></Folder>" &
        "</Folder></Store><Store Name=""Archive""><Folder Name=""Old Contacts"" DefaultItemType=""olContactItem"">" &
        "<Item Class=""IPM.Contact"" FirstName=""Di"" Email1Address=""di@example.org"" /></Folder></Store></Mailbox>"

    Private Shared ReadOnly Pending As New List(Of Timer)

    ''' <summary>An answer that a failed test left waiting must not answer the next test's window.</summary>
    Public Sub New()
        Pending.ForEach(Sub(t) t.Dispose())
        Pending.Clear()
    End Sub

    Private Shared Function Ctl(Of T As Control)(ByVal pForm As Form, ByVal pName As String) As T
        Return DirectCast(pForm.Controls.Find(pName, True)(0), T)
    End Function

    Private Shared Sub Raise(ByVal pControl As Control, ByVal pMethod As String, ByVal pArgs As EventArgs)
        pControl.GetType().GetMethod(pMethod, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {pArgs.GetType()}, Nothing).Invoke(pControl, {pArgs})
    End Sub

    ''' <summary>Runs pAct on the next modal window (message box or dialog) once the message loop shows it.</summary>
    Private Shared Sub WhenModal(ByVal pAct As Action(Of Form))
        Dim t As New Timer With {.Interval = 50}
        Pending.Add(t)
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal AndAlso x.Visible)
                               If f Is Nothing Then Return
                               t.Stop()
                               pAct(f)
                           End Sub
        t.Start()
    End Sub

    Private Shared Sub Answer(ByVal pButton As String)
        WhenModal(Sub(f) f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = pButton).PerformClick())
    End Sub

    Private Shared Function Lines(ByVal pFile As String) As String()
        Return File.ReadAllText(Path.Combine(FILE_PATH, pFile)).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    Private Shared Function OpenOptions(ByVal pHost As AddInHost) As Emailid
        AddInHost.Pump(3000, Function() GSTRCONTS <> "")
        pHost.Click("Options")
        Dim f As Emailid = AddInHost.OpenForm(Of Emailid)()
        Assert.True(f.Visible)
        Assert.Same(frmemailid, f)
        Return f
    End Function

    <Fact>
    Public Sub OwnEmailsAndSwipeFiltersAreKeptInTheirFilesAndReadByTheSharedWindow()
        Dim f As Emailid = OpenOptions(New AddInHost(Mailbox))
        Ctl(Of TabControl)(f, "Tabopt").SelectedIndex = 0
        Dim txtEmail = Ctl(Of TextBox)(f, "txtEmail")
        txtEmail.Text = "me@mine.com"
        Raise(txtEmail, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        txtEmail.Text = "other@mine.org"
        Ctl(Of Button)(f, "lblAddOwn").PerformClick()
        txtEmail.Text = "no address"
        Ctl(Of Button)(f, "lblAddOwn").PerformClick()
        Assert.Equal({"ME@MINE.COM", "OTHER@MINE.ORG"}, Lines("sm003.dat"))
        Dim dgvEmailId = Ctl(Of DataGridView)(f, "dgvEmailId")
        dgvEmailId.ClearSelection()
        dgvEmailId.Rows(0).Selected = True
        Answer("Yes")
        Ctl(Of Button)(f, "lblDeleteOwn").PerformClick()
        Assert.Equal({"OTHER@MINE.ORG"}, Lines("sm003.dat"))

        Ctl(Of TabControl)(f, "Tabopt").SelectedIndex = 1
        Dim txtFilter = Ctl(Of TextBox)(f, "txtFilter")
        For Each word In {"spam.com", "rival"}
            txtFilter.Text = word
            Raise(txtFilter, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        Next
        Assert.Equal({"SPAM.COM", "RIVAL"}, Lines("sm006.dat"))
        Assert.True(frmemailid.Filtermail("bob@spam.com"))
        Assert.True(frmemailid.Filtermail("rival.sales@x.org"))
        Assert.False(frmemailid.Filtermail("bob@example.com"))
        Dim dgvFilter = Ctl(Of DataGridView)(f, "dgvFilter")
        dgvFilter.ClearSelection()
        dgvFilter.Rows(1).Selected = True
        Answer("Yes")
        Raise(dgvFilter, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        Assert.Equal({"SPAM.COM"}, Lines("sm006.dat"))

        ' A window that loads the files shows the same lists.
        Dim fresh As New Emailid
        fresh.EmailLoad()
        Assert.Equal("OTHER@MINE.ORG", Ctl(Of DataGridView)(fresh, "dgvEmailId")(0, 0).Value)
        Assert.Equal(1, Ctl(Of DataGridView)(fresh, "dgvFilter").Rows.Count)
        Assert.True(fresh.Filtermail("x@spam.com"))
    End Sub

    <Fact>
    Public Sub UndeliverableWordsAreWrittenOnOkAndCancelOrTheCloseBoxOnlyHide()
        Dim f As Emailid = OpenOptions(New AddInHost(Mailbox))
        Ctl(Of TabControl)(f, "Tabopt").SelectedIndex = 2
        Dim dgvUndeliver = Ctl(Of DataGridView)(f, "dgvUndeliver")
        Dim dgvMailBox = Ctl(Of DataGridView)(f, "dgvMailBox")
        Assert.Equal(12, dgvMailBox.Rows.Count)
        Ctl(Of TextBox)(f, "txtUndeliver").Text = "bounced back"
        Ctl(Of Button)(f, "lblAddUndeliverable").PerformClick()
        Dim first As String = dgvUndeliver(0, 0).Value
        dgvUndeliver.ClearSelection()
        dgvUndeliver.Rows(0).Selected = True
        Answer("Yes")
        Raise(dgvUndeliver, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        Dim txtMailBox = Ctl(Of TextBox)(f, "txtMailBox")
        txtMailBox.Text = "quota reached"
        Raise(txtMailBox, "OnKeyDown", New KeyEventArgs(Keys.Enter))
        dgvMailBox.ClearSelection()
        dgvMailBox.Rows(0).Selected = True
        Answer("Yes")
        Raise(dgvMailBox, "OnKeyDown", New KeyEventArgs(Keys.Delete))
        Assert.Equal(12, dgvMailBox.Rows.Count)
        Assert.False(File.Exists(Path.Combine(FILE_PATH, "sm008.dat")))

        Ctl(Of Button)(f, "lblOk").PerformClick()
        Assert.False(f.Visible)
        Assert.Contains("BOUNCED BACK", Lines("sm008.dat"))
        Assert.DoesNotContain(first, Lines("sm008.dat"))
        Assert.Equal(dgvMailBox.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)), Lines("sm007.dat"))
        Assert.Contains("QUOTA REACHED", Lines("sm007.dat"))

        ' Use Defaults on both sub-tabs; Cancel then hides without writing.
        f.Show()
        Ctl(Of TabControl)(f, "Tabopt").SelectedIndex = 2
        Dim tabWords = Ctl(Of TabControl)(f, "TabWords")
        tabWords.SelectedIndex = 0
        Answer("Yes")
        Ctl(Of Button)(f, "lblUseDefault").PerformClick()
        Assert.Contains(first, dgvUndeliver.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
        tabWords.SelectedIndex = 1
        Answer("Yes")
        Ctl(Of Button)(f, "lblDefaultWords").PerformClick()
        Assert.DoesNotContain("QUOTA REACHED", dgvMailBox.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
        Ctl(Of Button)(f, "lblcancel").PerformClick()
        Assert.False(f.Visible)
        Assert.Contains("QUOTA REACHED", Lines("sm007.dat"))
        f.Show()
        f.Close()
        Assert.False(f.Visible)
        Assert.False(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub CacheListsEachValidContactAddressOnceAndALaterStartLoadsItFromTheFile()
        Dim f As Emailid = OpenOptions(New AddInHost(Mailbox))
        Dim expected = {"bob@example.com", "bob2@example.com", "cy@example.com", "di@example.org"}
        Assert.Equal(expected, GSTRCONTS.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries))
        Assert.Equal(expected, Lines("SM009.dat"))
        Assert.Equal(4, Ctl(Of DataGridView)(f, "dgvcache").Rows.Count)

        ' Cancel, then Refresh: the rebuild is not cut short by the earlier Cancel.
        Ctl(Of Button)(f, "lblcancel").PerformClick()
        f.Show()
        GetType(Emailid).GetMethod("lblRefresh_LinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {Nothing, Nothing})
        AddInHost.Pump(3000, Function() GSTRCONTS <> "")
        Assert.Equal(expected, Lines("SM009.dat"))

        File.AppendAllText(Path.Combine(FILE_PATH, "SM009.dat"), vbCrLf & vbCrLf & vbCrLf & vbCrLf & "new@example.com" & vbCrLf)
        GSTRCONTS = ""
        AddInHost.Restart()
        Assert.Equal(expected.Concat({"new@example.com"}), GSTRCONTS.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries))
        Assert.Equal("5", frmemailid.lblTotVal.Text)
        Assert.False(frmemailid.Visible)
    End Sub

    <Fact>
    Public Sub ToolbarChoiceShowsAtOnceAndComesBackOnANewStart()
        Dim host As New AddInHost(Mailbox)
        Dim f As Emailid = OpenOptions(host)
        Ctl(Of TabControl)(f, "Tabopt").SelectedIndex = 4
        Dim dgvTools = Ctl(Of DataGridView)(f, "dgvTools")
        Raise(dgvTools, "OnCellMouseClick", New DataGridViewCellMouseEventArgs(0, 1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
        Assert.False(host.Button("Process Updates").Visible)
        Assert.True(host.Button("Update Form").Visible)
        Ctl(Of ComboBox)(f, "cboAutoRefresh").SelectedIndex = 2
        Ctl(Of Button)(f, "lblOk").PerformClick()
        Assert.Equal("1,0,1,1,1,1,1", ConfigOpt.GetOption("ToolbarButtons"))

        AddInHost.Restart()
        Assert.False(ThisAddIn.Instance.CheckToolbarButton(1))
        Assert.True(ThisAddIn.Instance.CheckToolbarButton(0))
        Assert.True(ThisAddIn.Instance.CheckToolbarButton(2))
        Assert.Equal(15, Ctl(Of ComboBox)(frmemailid, "cboAutoRefresh").SelectedItem)
    End Sub

    <Fact>
    Public Sub ChangeWritesTheFieldNamesToSm011AndTheyComeBack()
        gFields = Nothing
        Dim f As Emailid = OpenOptions(New AddInHost(Mailbox))
        Ctl(Of TabControl)(f, "Tabopt").SelectedIndex = 4
        Dim rows As Integer
        WhenModal(Sub(d)
                      Dim grid = Ctl(Of DataGridView)(d, "dgvUpdater")
                      rows = grid.Rows.Count
                      grid(1, 0).Value = "Vorname"
                      Ctl(Of Button)(d, "lblok").PerformClick()
                  End Sub)
        Ctl(Of Button)(f, "lblChange").PerformClick()
        Assert.Equal(30, rows)
        Assert.StartsWith("Vorname|MiddleName|LastName|", File.ReadAllText(Path.Combine(FILE_PATH, "sm011.dat")))

        Dim names As New UpdaterSet
        names.LoadUpdaterSettings()
        Assert.Equal("Vorname", names.GetFieldReference(0))
        Assert.Equal("Other-Fax", names.GetFieldReference(29))
    End Sub

    <Fact>
    Public Sub SmtpSettingsRefuseAnEmptyServerOrABadAddressAndStoreAFilledForm()
        Dim host As New AddInHost(Mailbox)
        AddInHost.Pump(3000, Function() GSTRCONTS <> "")
        host.Click("SMTP Settings")
        Dim f As SMTPSettings = AddInHost.OpenForm(Of SMTPSettings)()
        Dim fill = Sub(pEmail As String, pServer As String)
                       Ctl(Of TextBox)(f, "txtDisplayname").Text = "Ann Lee"
                       Ctl(Of TextBox)(f, "txtemail").Text = pEmail
                       Ctl(Of TextBox)(f, "txtreplyemail").Text = "reply@example.com"
                       Ctl(Of TextBox)(f, "txtsmtp").Text = pServer
                       Ctl(Of TextBox)(f, "txtport").Text = "2525"
                       Ctl(Of CheckBox)(f, "chkAuth").Checked = True
                       Ctl(Of TextBox)(f, "txtaccount").Text = "ann"
                       Ctl(Of TextBox)(f, "txtpassword").Text = "secret"
                   End Sub
        For Each wrong In {({"ann.example.com", "127.0.0.1"}), ({"ann@example.com", ""})}
            fill(wrong(0), wrong(1))
            Dim caption As String = Nothing
            WhenModal(Sub(m)
                          caption = m.Text
                          m.Controls.OfType(Of Button)().First().PerformClick()
                      End Sub)
            Ctl(Of Button)(f, "btnok").PerformClick()
            Assert.Equal("ContactsClinic", caption)
            Assert.Equal("none", ConfigOpt.GetOption("SMTPServer", "none"))
            Assert.Same(f, AddInHost.OpenForm(Of SMTPSettings)())
        Next

        fill("ann@example.com", "127.0.0.1")
        Ctl(Of Button)(f, "btnok").PerformClick()
        Assert.True(f.IsDisposed)
        For Each pair In {"FromName=Ann Lee", "ReplyMail=reply@example.com", "FromMail=ann@example.com", "SMTPServer=127.0.0.1", "SMTPPort=2525", "Interval=30", "ChkAth=1", "User=ann", "Pwd=secret"}
            Assert.Equal(pair, pair.Split("="c)(0) & "=" & ConfigOpt.GetOption(pair.Split("="c)(0)))
        Next

        gSMTP = Nothing
        AddInHost.Restart()
        Assert.Equal("127.0.0.1", gSMTP.SMTPAddress)
        Assert.Equal(2525, gSMTP.SMTPPort)
        Assert.Equal("ann@example.com", gSMTP.FromEmail)
        Assert.Equal("secret", gSMTP.Pwd)
    End Sub
End Class
