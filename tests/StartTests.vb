Imports System.Windows.Forms

Public Class StartTests
    <Fact>
    Public Sub FirstStartBuildsWiredButtonsAndStartsTheTrial()
        Dim host As New AddInHost()
        Dim captions = host.Buttons().Select(Function(b) b.Caption).ToList()
        For Each caption In {"Update Form", "Process Updates", "Process Bounced Mails", "Swipe Mails", "Swipe Folder", "Basic Features", "Options", "SMTP Settings", "Backup Contacts", "Import", "Contacts Maintenance", "Search Invalid Emails", "About", "Register", "Help", "Support"}
            Assert.Contains(caption, captions)
        Next
        Assert.Equal("30", GINTDAYS)
        Assert.False(GBOLEXPIRED)
        Assert.True(host.Button("Update Form").Enabled)
        Assert.NotNull(AddInHost.OpenForm(Of Welcome)())
        AddInHost.Pump(3000, Function() OlClinicStatus.Caption <> "")
        Assert.Equal("30 days Remaining...", OlClinicStatus.Caption)
    End Sub
End Class

Public Class StartJobsTests
    Private Shared Function Stamps(ByVal pFirst As Date, ByVal pLast As Date) As Dictionary(Of String, String)
        Return New Dictionary(Of String, String) From {{"Fawoms", Encode(pFirst)}, {"Lawoms", Encode(pLast)}, {"Started", "1"}}
    End Function

    <Fact>
    Public Sub TrialExpiresAfterThirtyDaysAndWhenTheClockWasSetBack()
        For Each options In {Stamps(Now.AddDays(-31), Now.AddDays(-1)), Stamps(Now.AddDays(-2), Now.AddDays(-3)), Stamps(Now.AddDays(-3), Now.AddDays(1))}
            Dim host As New AddInHost(Nothing, options)
            Assert.True(GBOLEXPIRED)
            Assert.False(host.Button("Update Form").Enabled)
            Assert.False(host.Button("Process Updates", True).Enabled)
            Assert.True(host.Button("About").Enabled)
            Assert.Contains("Expired", OlClinicStatus.Caption)
            host.Click("Update Form")
            Assert.Null(AddInHost.OpenForm(Of Contacts)())
        Next
        Dim stillOn As New AddInHost(Nothing, Stamps(Now.AddDays(-25), Now.AddDays(-1)))
        Assert.False(GBOLEXPIRED)
        Assert.Equal("5", GINTDAYS)
        Assert.True(stillOn.Button("Update Form").Enabled)
    End Sub

    <Fact>
    Public Sub BasicFeaturesAboutAndSupportOpenTheirWindows()
        Dim host As New AddInHost()
        AddInHost.CloseForms()
        host.Click("Basic Features")
        Assert.False(AddInHost.OpenForm(Of Welcome)().ChkDontShow.Visible)

        host.Click("About", True)
        Dim register As Register = AddInHost.OpenForm(Of Register)()
        Assert.True(register.pnlemail.Visible)
        Assert.False(register.PnlRegister.Visible)

        host.Click("Support")
        Dim mail As Object = host.App.ActiveInspector().CurrentItem
        Assert.Contains("Bug report", CStr(mail.Subject))
        Assert.Equal("info@vendor.example", CStr(mail.Recipients(1).Address))

        host.Click("Help")
        ' Help starts the help file beside the add-in; here no viewer can open it.
        Dim log As String = File.ReadAllText(Directory.GetFiles(FILE_PATH, "*.log").Single())
        Assert.Contains("OlHelp_Click", log)
        Assert.DoesNotContain("Cannot find the specified file", log)
        Assert.True(File.Exists(Path.Combine(GetApplicationPath(), "ContactsClinicHelp.chm")))
    End Sub

    <Fact>
    Public Sub BasicFeaturesShowsAtEachStartUntilDontShowThisAgainIsTicked()
        Dim host As New AddInHost()
        AddInHost.OpenForm(Of Welcome)().Close()
        AddInHost.Restart()
        Dim shown As Welcome = AddInHost.OpenForm(Of Welcome)()
        Assert.True(shown.ChkDontShow.Visible)
        shown.ChkDontShow.Checked = True
        shown.Close()
        AddInHost.Restart()
        Assert.Null(AddInHost.OpenForm(Of Welcome)())
    End Sub

    <Fact>
    Public Sub RegisterShowsTheLicenceServersRefusalAndAsksForEmptyFields()
        Dim host As New AddInHost()
        Dim listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        listener.Start()
        Dim server As New Threading.Thread(Sub() LicenceServer.Serve(listener)) With {.IsBackground = True}
        server.Start()
        Dim savedProxy As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://" & listener.LocalEndpoint.ToString())
        Try
            host.Click("Register")
            Dim register As Register = AddInHost.OpenForm(Of Register)()
            Dim submit = GetType(Register).GetMethod("lblsubmit_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            submit.Invoke(register, {Nothing, EventArgs.Empty})
            Assert.Equal("Please fill all the Details!", register.txtstatus.Text)

            register.txteMailAddress.Text = "ann@example.com"
            register.txtPwd.Text = "secret"
            submit.Invoke(register, {Nothing, EventArgs.Empty})
            Assert.Equal(LicenceServer.RefusalText, register.txtstatus.Text)
            Assert.True(GBOLTRL)
            Assert.NotEqual("00Z00101", ConfigOpt.GetOption("Fawoms"))
        Finally
            Net.WebRequest.DefaultWebProxy = savedProxy
            listener.Stop()
        End Try
    End Sub
End Class
