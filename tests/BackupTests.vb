Imports System.Windows.Forms
Imports Microsoft.VisualBasic.FileIO

''' <summary>
''' Backup Contacts: the add-in's Backup window lists the folders in sm005.dat and starts AutoBackup,
''' whose form Automatic writes their contacts to ContactsExport.csv in the backup folder (DirPath,
''' else FILE_PATH\ContactsBackup).
''' </summary>
Public Class BackupTests
    Private Const Mailbox As String =
        "<Mailbox UserName=""Ann Lee"" UserAddress=""ann@example.com""><Store Name=""Personal Folders"">" &
        "<Folder Name=""Inbox"" DefaultFolder=""Inbox"" DefaultItemType=""olMailItem"" />" &
        "<Folder Name=""Contacts"" EntryID=""F-CONTACTS"" DefaultFolder=""Contacts"" DefaultItemType=""olContactItem"">" &
        "<Item Class=""IPM.Contact"" Title=""Dr"" FirstName=""Bob"" LastName=""Ray"" Email1Address=""bob@example.com"" CompanyName=""Acme &quot;Big&quot; Co"" HomeAddressState=""Kent"" WebPage=""http://bob.example"" />" &
        "<Item Class=""IPM.Contact"" FirstName=""Cara"" LastName=""Dee"" Email1Address=""cara@example.com"" />" &
        "<Folder Name=""Friends"" EntryID=""F-FRIENDS""><Item Class=""IPM.Contact"" FirstName=""Dan"" LastName=""Fox"" /></Folder></Folder>" &
        "<Folder Name=""Clients"" EntryID=""F-CLIENTS"" DefaultItemType=""olContactItem"">" &
        "<Item Class=""IPM.Contact"" FirstName=""Eve"" LastName=""Gray"" /><Item Class=""IPM.Note"" Subject=""Not a contact"" /></Folder>" &
        "<Folder Name=""Projects"" EntryID=""F-PROJECTS"" DefaultItemType=""olMailItem""><Item Class=""IPM.Note"" Subject=""Plan"" /></Folder>" &
        "</Store></Mailbox>"

    ''' <summary>The CSV's rows, each field under its heading.</summary>
    Private Shared Function ReadCsv(Optional ByVal pFolder As String = "ContactsBackup") As List(Of Dictionary(Of String, String))
        Dim rows As New List(Of Dictionary(Of String, String))
        Using parser As New TextFieldParser(Path.Combine(FILE_PATH, pFolder, "ContactsExport.csv"))
            parser.SetDelimiters(",")
            parser.HasFieldsEnclosedInQuotes = True
            Dim header As String() = parser.ReadFields()
            Assert.Equal(77, header.Length)
            Do Until parser.EndOfData
                Dim fields As String() = parser.ReadFields()
                Assert.Equal(header.Length, fields.Length)
                rows.Add(header.Zip(fields, Function(h, v) New KeyValuePair(Of String, String)(h, v)).ToDictionary(Function(p) p.Key, Function(p) p.Value))
            Loop
        End Using
        Return rows
    End Function

    Private Shared Sub RunAutomatic(ByVal pFolders As String)
        File.WriteAllText(Path.Combine(FILE_PATH, "sm005.dat"), pFolders)
        Using frm As New AutoBackup.Automatic
            frm.Show()
            AddInHost.Pump(20000, Function() frm.Controls.Find("lblFolder", True)(0).Text = "Finished!")
            Assert.Equal("Finished!", frm.Controls.Find("lblFolder", True)(0).Text)
        End Using
        Assert.False(File.Exists(Path.Combine(FILE_PATH, "ContactsBackup", "ContactsExport.xlsx")))
    End Sub

    <Fact>
    Public Sub AutomaticWritesTheListedFoldersContactsQuotedUnderTheirHeadings()
        Dim host As New AddInHost(Mailbox)
        RunAutomatic("F-CONTACTS" & vbCrLf & "F-CLIENTS" & vbCrLf)

        Dim rows = ReadCsv()
        Assert.Equal({"Bob", "Cara", "Eve"}, rows.Select(Function(r) r("First Name")).OrderBy(Function(n) n))
        Dim bob = rows.First(Function(r) r("First Name") = "Bob")
        Assert.Equal("Dr", bob("Title"))
        Assert.Equal("Ray", bob("Last Name"))
        Assert.Equal("Kent", bob("Home State"))
        Assert.Equal("http://bob.example", bob("Web Page"))
        Assert.Equal("Acme ""Big"" Co", bob("Company"))
        Assert.Contains(",""Acme """"Big"""" Co"",", File.ReadAllText(Path.Combine(FILE_PATH, "ContactsBackup", "ContactsExport.csv")))
    End Sub

    <Fact>
    Public Sub AutomaticWithNoFolderListedWritesTheHeaderOnly()
        Dim host As New AddInHost(Mailbox)
        RunAutomatic("")
        Assert.Empty(ReadCsv())
    End Sub

    ''' <summary>The AutoBackup.exe processes this process started (read from Linux's /proc).</summary>
    Private Shared Function AutoBackupChildren() As List(Of Diagnostics.Process)
        Dim found As New List(Of Diagnostics.Process)
        Dim me_ As String = CStr(Diagnostics.Process.GetCurrentProcess().Id)
        For Each d As String In Directory.GetDirectories("/proc")
            Try
                If File.ReadAllText(d & "/cmdline").Contains("AutoBackup.exe") AndAlso File.ReadAllText(d & "/stat").Split(")"c)(1).Split(" "c)(2) = me_ Then found.Add(Diagnostics.Process.GetProcessById(CInt(Path.GetFileName(d))))
            Catch ex As Exception
            End Try
        Next
        Return found
    End Function

    <Fact>
    Public Sub BackupWindowListsTheTickedFoldersKeepsDirPathAndStartsAutoBackup()
        Dim host As New AddInHost(Mailbox)
        Dim dirPath As String = Path.Combine(FILE_PATH, "MyBackups")
        Try
            host.Click("Backup Contacts")
            Dim frm As Backup = AddInHost.OpenForm(Of Backup)()
            Dim tree = DirectCast(frm.Controls.Find("trvFolders", True)(0), TreeView)
            Dim nodes = tree.Nodes(0).Nodes.Cast(Of TreeNode)().ToList()
            Assert.Equal({"Contacts", "Clients"}, nodes.Select(Function(n) n.Text))
            nodes.ForEach(Sub(n) n.Checked = True)
            frm.Controls.Find("txtPath", True)(0).Text = dirPath
            DirectCast(frm.Controls.Find("btnBackup", True)(0), Button).PerformClick()

            Assert.Equal("F-CONTACTS" & vbCrLf & "F-CLIENTS" & vbCrLf, File.ReadAllText(Path.Combine(FILE_PATH, "sm005.dat")))
            ConfigOpt.Initialize(Path.Combine(FILE_PATH, "ContactsClinic.cfg"))
            Assert.Equal(dirPath, ConfigOpt.GetOption("DirPath"))
            Assert.Null(AddInHost.OpenForm(Of Backup)())

            ' The AutoBackup.exe this test's click started does the backup, and stays open until ended.
            AddInHost.Pump(30000, Function() File.Exists(Path.Combine(dirPath, "ContactsExport.csv")) AndAlso Not File.Exists(Path.Combine(dirPath, "ContactsExport.xlsx")))
            Assert.Single(AutoBackupChildren())
            Assert.Equal(3, ReadCsv("MyBackups").Count)
            Assert.False(File.Exists(Path.Combine(FILE_PATH, "ContactsExport.csv")))
        Finally
            AutoBackupChildren().ForEach(Sub(p) p.Kill())
        End Try
    End Sub
End Class
