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
