Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms
Imports System.Xml.Linq

''' <summary>Import (addresses from a file into contacts) and Search Invalid Emails.</summary>
Public Class ImportTests
    Const Box As String = "<Mailbox UserName=""Ann Lee"" UserAddress=""ann@example.com""><Store Name=""Personal Folders"">" &
        "<Folder Name=""Inbox"" DefaultFolder=""Inbox"" DefaultItemType=""olMailItem"" />" &
        "<Folder Name=""Contacts"" DefaultFolder=""Contacts"" DefaultItemType=""olContactItem"">{0}" &
        "<Folder Name=""Friends"" EntryID=""FRIENDS01"">{1}</Folder></Folder></Store></Mailbox>"
    Const Known As String = "<Item Class=""IPM.Contact"" FirstName=""Bob"" Email1Address=""bob@example.com"" />" &
        "<Item Class=""IPM.Contact"" FirstName=""Carol"" Email1Address=""carol@example.com"" />"

    ''' <summary>Starts on the mailbox with Import opened from the toolbar's options popup, the
    ''' person's own address added in the Options lists Import reads, and the contacts cache in the
    ''' CRLF lines the code reads (under Mono the cache build writes LF lines).</summary>
    Private Shared Function OpenImport(ByRef host As AddInHost, Optional ByVal pOptions As Dictionary(Of String, String) = Nothing) As Import
        host = New AddInHost(String.Format(Box, Known, ""), pOptions)
        AddInHost.Pump(3000, Function() GSTRCONTS <> "")
        host.Click("Import")
        GSTRCONTS = "bob@example.com" & vbCrLf & "carol@example.com" & vbCrLf
        frmemailid.txtEmail.Text = "ann@example.com"
        GetType(Emailid).GetMethod("AddOwnEmails", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmemailid, Nothing)
        Return AddInHost.OpenForm(Of Import)()
    End Function

    Private Shared Function Scan(ByVal imp As Import, ByVal pText As String) As String()
        Dim file As String = Path.Combine(FILE_PATH, Guid.NewGuid().ToString("N") & ".txt")
        IO.File.WriteAllText(file, pText)
        imp.txtFile.Text = file
        imp.lblNext1.PerformClick()
        Return imp.dgvEmailid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)).OrderBy(Function(s) s).ToArray()
    End Function

    Private Shared Function Addresses(ByVal host As AddInHost, ByVal pFolder As String) As String()
        Return XDocument.Load(host.MailboxPath).Descendants("Folder").First(Function(f) f.@Name = pFolder).Elements("Item") _
            .Select(Function(i) If(i.Element("Email1Address")?.Value, i.@Email1Address)).ToArray()
    End Function

    <Fact>
    Public Sub ImportListsTheNewAddressesAndCreatesThemInTheFolderPickedOverTheRememberedOne()
        Dim host As AddInHost = Nothing
        Dim imp As Import = OpenImport(host, New Dictionary(Of String, String) From {{"ImportFolder", "FRIENDS01"}})
        Assert.Equal("Friends", imp.txtConfolder.Text)
        Assert.Equal({"DAVE@EXAMPLE.ORG", "EVE@EXAMPLE.NET"}, Scan(imp, "Hello, write to dave@example.org and Bob <bob@example.com>." & vbCrLf & "Copy eve@example.net, carol@example.com and me, ann@example.com."))
        Dim grid As DataGridView = imp.dgvEmailid
        Dim cell As Rectangle = grid.GetCellDisplayRectangle(1, 1, False)
        Using shot As New Bitmap(grid.Width, grid.Height)
            grid.DrawToBitmap(shot, New Rectangle(0, 0, grid.Width, grid.Height))
            Assert.Contains(Enumerable.Range(cell.Left, cell.Width), Function(x) Enumerable.Range(cell.Top, cell.Height).Any(Function(y) shot.GetPixel(x, y).GetBrightness() < 0.3))
        End Using

        Using AddInHost.OnShown(Of Pick)(Sub(k)
                                             k.trvFolders.SelectedNode = k.trvFolders.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Contacts")
                                             k.lblOk.PerformClick()
                                         End Sub)
            imp.btnPick.PerformClick()
        End Using
        Assert.Equal("Contacts", imp.txtConfolder.Text)
        imp.lblNext.PerformClick()
        Assert.Equal({"bob@example.com", "carol@example.com", "DAVE@EXAMPLE.ORG", "EVE@EXAMPLE.NET"}, Addresses(host, "Contacts").OrderBy(Function(s) s).ToArray())
        Assert.Empty(Addresses(host, "Friends"))
        Assert.Equal("2 EmailIDs are imported successfully to the folder: Contacts", imp.lblcompleted.Text)
        Assert.Contains(Directory.GetFiles(FILE_PATH), Function(f) Path.GetFileName(f).ToLower() = "sm009.dat" AndAlso IO.File.ReadAllText(f).Contains("EVE@EXAMPLE.NET"))
        Dim file As String = imp.txtFile.Text
        imp.Close()
        Assert.Equal(file, ConfigOpt.GetOption("ImportFile"))
        Assert.Equal(CStr(imp.txtConfolder.Tag), ConfigOpt.GetOption("ImportFolder"))
        Assert.NotEqual("FRIENDS01", ConfigOpt.GetOption("ImportFolder"))
    End Sub

    <Fact>
    Public Sub SkipKnownOffListsContactsButNeverTheOwnOrARepeatAndNoAddressSaysSo()
        Dim host As AddInHost = Nothing
        Dim imp As Import = OpenImport(host)
        imp.ChkSkipKnown.Checked = False
        Assert.Equal({"BOB@EXAMPLE.COM", "DAVE@EXAMPLE.ORG"}, Scan(imp, "bob@example.com Dave@Example.org dave@example.org ANN@example.com"))
        Assert.Equal("2", imp.lblselected.Text)

        imp.lblBack.PerformClick()
        Assert.Empty(Scan(imp, "Nothing to see here."))
        Assert.True(imp.pnlnodetail.Visible)
        Assert.Equal("Valid Items are not found in this file", imp.lblNoItem.Text)
    End Sub

    <Fact>
    Public Sub TheTrialSavesNoContactPastTheFifteenthImport()
        Dim host As AddInHost = Nothing
        Dim imp As Import = OpenImport(host, New Dictionary(Of String, String) From {{"D", "14"}})
        Assert.True(GBOLTRL)
        Assert.Equal(2, Scan(imp, "x1@example.org x2@example.org").Length)
        imp.lblNext.PerformClick()
        Assert.Equal(3, Addresses(host, "Contacts").Length)
        Assert.True(imp.pnlTrial.Visible)
        Assert.Equal(15, CInt(ConfigOpt.GetOption("D")))
    End Sub

    <Fact>
    Public Sub SearchInvalidEmailsListsTheBadContactsOfTwoFoldersAndRemovesTheTickedOnes()
        Dim host As New AddInHost(String.Format(Box,
            Known & "<Item Class=""IPM.Contact"" FirstName=""Nobody"" CompanyName=""Acme"" /><Item Class=""IPM.Contact"" FirstName=""John"" Email1Address=""john@"" />",
            "<Item Class=""IPM.Contact"" FirstName=""Dan"" Email1Address=""dan@example.org"" /><Item Class=""IPM.Contact"" FirstName=""Mary"" Email1Address=""mary at example.org"" />"))
        host.Click("Search Invalid Emails")
        Dim frm As InvalidMails = AddInHost.OpenForm(Of InvalidMails)()
        frm.trvConFolders.Nodes(0).Nodes(0).Checked = True
        frm.lblNext.PerformClick()
        Dim rows = frm.dgvContacts.Rows.Cast(Of DataGridViewRow)().ToList()
        Assert.Equal({"G Contacts (2)", "U ", "U john@", "G Friends (1)", "U mary at example.org"}, rows.Select(Function(r) r.Cells(4).Value & " " & r.Cells(1).Value).ToArray())
        Assert.True(frm.pnlinvalid.Visible)

        Dim john As Integer = rows.FindIndex(Function(r) CStr(r.Cells(1).Value) = "john@")
        GetType(InvalidMails).GetMethod("dgvContacts_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {Nothing, New DataGridViewCellEventArgs(0, john)})
        GetType(InvalidMails).GetMethod("dgvContacts_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {Nothing, New DataGridViewCellEventArgs(0, 3)})
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    Dim question = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                                    If question IsNot Nothing Then answer.Stop() : question.DialogResult = DialogResult.Yes
                                End Sub
        answer.Start()
        frm.lblRemove.PerformClick()
        Assert.Equal({"bob@example.com", "carol@example.com", "john@"}, Addresses(host, "Contacts"))
        Assert.Equal({"dan@example.org", "mary at example.org"}, Addresses(host, "Friends"))
        Assert.Equal({"Contacts (1)", "john@", "Friends (1)", "mary at example.org"}, frm.dgvContacts.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)).ToArray())

        ' Then the last contact of each folder, both ticked, go with their group rows.
        GetType(InvalidMails).GetMethod("dgvContacts_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {Nothing, New DataGridViewCellEventArgs(0, 1)})
        GetType(InvalidMails).GetMethod("dgvContacts_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frm, {Nothing, New DataGridViewCellEventArgs(0, 3)})
        answer.Start()
        frm.lblRemove.PerformClick()
        Assert.Equal({"bob@example.com", "carol@example.com"}, Addresses(host, "Contacts"))
        Assert.Equal({"dan@example.org"}, Addresses(host, "Friends"))
        Assert.Empty(frm.dgvContacts.Rows)
        Assert.True(frm.pnlNoFound.Visible)
    End Sub

    <Fact>
    Public Sub SearchInvalidEmailsRemovesFromTheGroupOfItsOwnFolderWhenAnotherNameEndsTheSame()
        Dim host As New AddInHost(String.Format(Box.Replace("Friends", "Best Contacts"),
            "<Item Class=""IPM.Contact"" FirstName=""John"" Email1Address=""john@"" />",
            "<Item Class=""IPM.Contact"" FirstName=""Mary"" Email1Address=""mary at example.org"" />"))
        host.Click("Search Invalid Emails")
        Dim frm As InvalidMails = AddInHost.OpenForm(Of InvalidMails)()
        frm.trvConFolders.Nodes(0).Nodes(0).Checked = True
        frm.lblNext.PerformClick()
        frm.dgvContacts.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(1).Value) = "mary at example.org").Cells(0).Value = "0"
        Using AddInHost.OnShown(Of Form)(Sub(f) If f.GetType().Name = "MessageBoxForm" Then f.DialogResult = DialogResult.Yes)
            frm.lblRemove.PerformClick()
        End Using
        Assert.Equal({"Best Contacts (1)", "mary at example.org"}, frm.dgvContacts.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)).ToArray())
        Assert.Empty(Addresses(host, "Contacts"))
    End Sub
End Class
